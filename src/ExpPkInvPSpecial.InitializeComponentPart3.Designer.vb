Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form
#Region " 속성"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '이 메서드의 내용은 코드 편집기를 사용하여 수정할 수 없습니다.
        Me.CmdReturn.TabIndex = 16597
        Me.CmdReturn.Text = "CmdReturn"
        Me.CmdReturn.UseVisualStyleBackColor = True
        Me.CmdReturn.Visible = False
        '
        'FrameStk
        '
        Me.FrameStk.Controls.Add(Me.OptStk2)
        Me.FrameStk.Controls.Add(Me.OptStk1)
        Me.FrameStk.Location = New System.Drawing.Point(638, 362)
        Me.FrameStk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Name = "FrameStk"
        Me.FrameStk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Size = New System.Drawing.Size(96, 39)
        Me.FrameStk.TabIndex = 16606
        Me.FrameStk.TabStop = False
        Me.FrameStk.Text = "FrameStk"
        Me.FrameStk.Visible = False
        '
        'FrameAcnt
        '
        Me.FrameAcnt.Controls.Add(Me.OptAcnt2)
        Me.FrameAcnt.Controls.Add(Me.OptAcnt1)
        Me.FrameAcnt.Location = New System.Drawing.Point(631, 210)
        Me.FrameAcnt.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Name = "FrameAcnt"
        Me.FrameAcnt.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Size = New System.Drawing.Size(93, 45)
        Me.FrameAcnt.TabIndex = 16600
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'CmdDocKind
        '
        Me.CmdDocKind.Location = New System.Drawing.Point(79, 370)
        Me.CmdDocKind.Name = "CmdDocKind"
        Me.CmdDocKind.Size = New System.Drawing.Size(72, 23)
        Me.CmdDocKind.TabIndex = 16596
        Me.CmdDocKind.Text = "CmdDocKind"
        Me.CmdDocKind.UseVisualStyleBackColor = True
        Me.CmdDocKind.Visible = False
        '
        'CmdDo
        '
        Me.CmdDo.Location = New System.Drawing.Point(81, 339)
        Me.CmdDo.Name = "CmdDo"
        Me.CmdDo.Size = New System.Drawing.Size(64, 21)
        Me.CmdDo.TabIndex = 16595
        Me.CmdDo.Text = "CmdDo"
        Me.CmdDo.UseVisualStyleBackColor = True
        Me.CmdDo.Visible = False
        '
        'LabelPirc
        '
        Me.LabelPirc.AutoSize = True
        Me.LabelPirc.Location = New System.Drawing.Point(-6, 403)
        Me.LabelPirc.Name = "LabelPirc"
        Me.LabelPirc.Size = New System.Drawing.Size(49, 12)
        Me.LabelPirc.TabIndex = 16594
        Me.LabelPirc.Text = "LabelPirc"
        Me.LabelPirc.Visible = False
        '
        'CmdPrtSend
        '
        Me.CmdPrtSend.Location = New System.Drawing.Point(-7, 368)
        Me.CmdPrtSend.Name = "CmdPrtSend"
        Me.CmdPrtSend.Size = New System.Drawing.Size(80, 20)
        Me.CmdPrtSend.TabIndex = 16593
        Me.CmdPrtSend.Text = "CmdPrtSend"
        Me.CmdPrtSend.UseVisualStyleBackColor = True
        Me.CmdPrtSend.Visible = False
        '
        'CmdPrtMore
        '
        Me.CmdPrtMore.Location = New System.Drawing.Point(-8, 334)
        Me.CmdPrtMore.Name = "CmdPrtMore"
        Me.CmdPrtMore.Size = New System.Drawing.Size(81, 24)
        Me.CmdPrtMore.TabIndex = 16592
        Me.CmdPrtMore.Text = "CmdPrtMore"
        Me.CmdPrtMore.UseVisualStyleBackColor = True
        Me.CmdPrtMore.Visible = False
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(-11, -25)
        Me.Label229.Margin = New System.Windows.Forms.Padding(0)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(37, 12)
        Me.Label229.TabIndex = 16591
        Me.Label229.Text = "Label1"
        Me.Label229.Visible = False
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(-11, -25)
        Me.Label228.Margin = New System.Windows.Forms.Padding(0)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(37, 12)
        Me.Label228.TabIndex = 16590
        Me.Label228.Text = "Label1"
        Me.Label228.Visible = False
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(-11, -25)
        Me.Label227.Margin = New System.Windows.Forms.Padding(0)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(37, 12)
        Me.Label227.TabIndex = 16589
        Me.Label227.Text = "Label1"
        Me.Label227.Visible = False
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(-11, -25)
        Me.Label226.Margin = New System.Windows.Forms.Padding(0)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(37, 12)
        Me.Label226.TabIndex = 16588
        Me.Label226.Text = "Label1"
        Me.Label226.Visible = False
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(-11, -25)
        Me.Label225.Margin = New System.Windows.Forms.Padding(0)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(37, 12)
        Me.Label225.TabIndex = 16587
        Me.Label225.Text = "Label1"
        Me.Label225.Visible = False
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(-11, -25)
        Me.Label224.Margin = New System.Windows.Forms.Padding(0)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(37, 12)
        Me.Label224.TabIndex = 16586
        Me.Label224.Text = "Label1"
        Me.Label224.Visible = False
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(-11, -25)
        Me.Label223.Margin = New System.Windows.Forms.Padding(0)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(37, 12)
        Me.Label223.TabIndex = 16585
        Me.Label223.Text = "Label1"
        Me.Label223.Visible = False
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(-11, -25)
        Me.Label222.Margin = New System.Windows.Forms.Padding(0)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(37, 12)
        Me.Label222.TabIndex = 16584
        Me.Label222.Text = "Label1"
        Me.Label222.Visible = False
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(-11, -25)
        Me.Label220.Margin = New System.Windows.Forms.Padding(0)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(37, 12)
        Me.Label220.TabIndex = 16582
        Me.Label220.Text = "Label1"
        Me.Label220.Visible = False
        '
        'Label449
        '
        Me.Label449.AutoSize = True
        Me.Label449.Location = New System.Drawing.Point(-11, -25)
        Me.Label449.Margin = New System.Windows.Forms.Padding(0)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(37, 12)
        Me.Label449.TabIndex = 16581
        Me.Label449.Text = "Label1"
        Me.Label449.Visible = False
        '
        'Label447
        '
        Me.Label447.AutoSize = True
        Me.Label447.Location = New System.Drawing.Point(-11, -25)
        Me.Label447.Margin = New System.Windows.Forms.Padding(0)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(37, 12)
        Me.Label447.TabIndex = 16579
        Me.Label447.Text = "Label1"
        Me.Label447.Visible = False
        '
        'Label446
        '
        Me.Label446.AutoSize = True
        Me.Label446.Location = New System.Drawing.Point(-11, -25)
        Me.Label446.Margin = New System.Windows.Forms.Padding(0)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(37, 12)
        Me.Label446.TabIndex = 16578
        Me.Label446.Text = "Label1"
        Me.Label446.Visible = False
        '
        'Label445
        '
        Me.Label445.AutoSize = True
        Me.Label445.Location = New System.Drawing.Point(-11, -25)
        Me.Label445.Margin = New System.Windows.Forms.Padding(0)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(37, 12)
        Me.Label445.TabIndex = 16577
        Me.Label445.Text = "Label1"
        Me.Label445.Visible = False
        '
        'Label444
        '
        Me.Label444.AutoSize = True
        Me.Label444.Location = New System.Drawing.Point(-11, -25)
        Me.Label444.Margin = New System.Windows.Forms.Padding(0)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(37, 12)
        Me.Label444.TabIndex = 16576
        Me.Label444.Text = "Label1"
        Me.Label444.Visible = False
        '
        'Label443
        '
        Me.Label443.AutoSize = True
        Me.Label443.Location = New System.Drawing.Point(-11, -25)
        Me.Label443.Margin = New System.Windows.Forms.Padding(0)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(37, 12)
        Me.Label443.TabIndex = 16575
        Me.Label443.Text = "Label1"
        Me.Label443.Visible = False
        '
        'Label442
        '
        Me.Label442.AutoSize = True
        Me.Label442.Location = New System.Drawing.Point(-11, -25)
        Me.Label442.Margin = New System.Windows.Forms.Padding(0)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(37, 12)
        Me.Label442.TabIndex = 16574
        Me.Label442.Text = "Label1"
        Me.Label442.Visible = False
        '
        'Label441
        '
        Me.Label441.AutoSize = True
        Me.Label441.Location = New System.Drawing.Point(-11, -25)
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(37, 12)
        Me.Label441.TabIndex = 16573
        Me.Label441.Text = "Label1"
        Me.Label441.Visible = False
        '
        'Label440
        '
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(-11, -25)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(37, 12)
        Me.Label440.TabIndex = 16572
        Me.Label440.Text = "Label1"
        Me.Label440.Visible = False
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(-11, -25)
        Me.Label221.Margin = New System.Windows.Forms.Padding(0)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(37, 12)
        Me.Label221.TabIndex = 16583
        Me.Label221.Text = "Label1"
        Me.Label221.Visible = False
        '
        'Label448
        '
        Me.Label448.AutoSize = True
        Me.Label448.Location = New System.Drawing.Point(-11, -25)
        Me.Label448.Margin = New System.Windows.Forms.Padding(0)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(37, 12)
        Me.Label448.TabIndex = 16580
        Me.Label448.Text = "Label1"
        Me.Label448.Visible = False
        '
        'FramBnd
        '
        Me.FramBnd.Controls.Add(Me.OptBnd2)
        Me.FramBnd.Controls.Add(Me.OptBnd1)
        Me.FramBnd.Location = New System.Drawing.Point(602, -23)
        Me.FramBnd.Margin = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Name = "FramBnd"
        Me.FramBnd.Padding = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Size = New System.Drawing.Size(103, 61)
        Me.FramBnd.TabIndex = 16571
        Me.FramBnd.TabStop = False
        Me.FramBnd.Text = "FramBnd"
        Me.FramBnd.Visible = False
        '
        'LblNbr5
        '
        Me.LblNbr5.AutoSize = True
        Me.LblNbr5.Location = New System.Drawing.Point(-11, -25)
        Me.LblNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr5.Name = "LblNbr5"
        Me.LblNbr5.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr5.TabIndex = 16570
        Me.LblNbr5.Text = "Label1"
        Me.LblNbr5.Visible = False
        '
        'LblNbr4
        '
        Me.LblNbr4.AutoSize = True
        Me.LblNbr4.Location = New System.Drawing.Point(-11, -25)
        Me.LblNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr4.Name = "LblNbr4"
        Me.LblNbr4.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr4.TabIndex = 16569
        Me.LblNbr4.Text = "Label1"
        Me.LblNbr4.Visible = False
        '
        'LblNbr3
        '
        Me.LblNbr3.AutoSize = True
        Me.LblNbr3.Location = New System.Drawing.Point(-11, -25)
        Me.LblNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr3.Name = "LblNbr3"
        Me.LblNbr3.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr3.TabIndex = 16568
        Me.LblNbr3.Text = "Label1"
        Me.LblNbr3.Visible = False
        '
        'LblNbr2
        '
        Me.LblNbr2.AutoSize = True
        Me.LblNbr2.Location = New System.Drawing.Point(-11, -25)
        Me.LblNbr2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr2.Name = "LblNbr2"
        Me.LblNbr2.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr2.TabIndex = 16567
        Me.LblNbr2.Text = "Label1"
        Me.LblNbr2.Visible = False
        '
        'LblNbr1
        '
        Me.LblNbr1.AutoSize = True
        Me.LblNbr1.Location = New System.Drawing.Point(-11, -25)
        Me.LblNbr1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr1.Name = "LblNbr1"
        Me.LblNbr1.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr1.TabIndex = 16566
        Me.LblNbr1.Text = "Label1"
        Me.LblNbr1.Visible = False
        '
        'LblNbr0
        '
        Me.LblNbr0.AutoSize = True
        Me.LblNbr0.Location = New System.Drawing.Point(230, 12)
        Me.LblNbr0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr0.Name = "LblNbr0"
        Me.LblNbr0.Size = New System.Drawing.Size(45, 12)
        Me.LblNbr0.TabIndex = 16565
        Me.LblNbr0.Text = "LblNbr0"
        Me.LblNbr0.Visible = False
        '
        'LblExp20
        '
        Me.LblExp20.AutoSize = True
        Me.LblExp20.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp20.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp20.Name = "LblExp20"
        Me.LblExp20.Size = New System.Drawing.Size(37, 12)
        Me.LblExp20.TabIndex = 16564
        Me.LblExp20.Text = "Label1"
        Me.LblExp20.Visible = False
        '
        'LblExp19
        '
        Me.LblExp19.AutoSize = True
        Me.LblExp19.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp19.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp19.Name = "LblExp19"
        Me.LblExp19.Size = New System.Drawing.Size(37, 12)
        Me.LblExp19.TabIndex = 16563
        Me.LblExp19.Text = "Label1"
        Me.LblExp19.Visible = False
        '
        'LblExp18
        '
        Me.LblExp18.AutoSize = True
        Me.LblExp18.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp18.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp18.Name = "LblExp18"
        Me.LblExp18.Size = New System.Drawing.Size(37, 12)
        Me.LblExp18.TabIndex = 16562
        Me.LblExp18.Text = "Label1"
        Me.LblExp18.Visible = False
        '
        'LblExp17
        '
        Me.LblExp17.AutoSize = True
        Me.LblExp17.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp17.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp17.Name = "LblExp17"
        Me.LblExp17.Size = New System.Drawing.Size(37, 12)
        Me.LblExp17.TabIndex = 16561
        Me.LblExp17.Text = "Label1"
        Me.LblExp17.Visible = False
        '
        'LblExp16
        '
        Me.LblExp16.AutoSize = True
        Me.LblExp16.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp16.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp16.Name = "LblExp16"
        Me.LblExp16.Size = New System.Drawing.Size(37, 12)
        Me.LblExp16.TabIndex = 16560
        Me.LblExp16.Text = "Label1"
        Me.LblExp16.Visible = False
        '
        'LblExp15
        '
        Me.LblExp15.AutoSize = True
        Me.LblExp15.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp15.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp15.Name = "LblExp15"
        Me.LblExp15.Size = New System.Drawing.Size(37, 12)
        Me.LblExp15.TabIndex = 16559
        Me.LblExp15.Text = "Label1"
        Me.LblExp15.Visible = False
        '
        'LblExp14
        '
        Me.LblExp14.AutoSize = True
        Me.LblExp14.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp14.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp14.Name = "LblExp14"
        Me.LblExp14.Size = New System.Drawing.Size(37, 12)
        Me.LblExp14.TabIndex = 16558
        Me.LblExp14.Text = "Label1"
        Me.LblExp14.Visible = False
        '
        'LblExp13
        '
        Me.LblExp13.AutoSize = True
        Me.LblExp13.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp13.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp13.Name = "LblExp13"
        Me.LblExp13.Size = New System.Drawing.Size(37, 12)
        Me.LblExp13.TabIndex = 16557
        Me.LblExp13.Text = "Label1"
        Me.LblExp13.Visible = False
        '
        'LblExp12
        '
        Me.LblExp12.AutoSize = True
        Me.LblExp12.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp12.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp12.Name = "LblExp12"
        Me.LblExp12.Size = New System.Drawing.Size(37, 12)
        Me.LblExp12.TabIndex = 16556
        Me.LblExp12.Text = "Label1"
        Me.LblExp12.Visible = False
        '
        'LblExp11
        '
        Me.LblExp11.AutoSize = True
        Me.LblExp11.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp11.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp11.Name = "LblExp11"
        Me.LblExp11.Size = New System.Drawing.Size(37, 12)
        Me.LblExp11.TabIndex = 16555
        Me.LblExp11.Text = "Label1"
        Me.LblExp11.Visible = False
        '
        'LblExp10
        '
        Me.LblExp10.AutoSize = True
        Me.LblExp10.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp10.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp10.Name = "LblExp10"
        Me.LblExp10.Size = New System.Drawing.Size(37, 12)
        Me.LblExp10.TabIndex = 16554
        Me.LblExp10.Text = "Label1"
        Me.LblExp10.Visible = False
        '
        'LblExp9
        '
        Me.LblExp9.AutoSize = True
        Me.LblExp9.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp9.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp9.Name = "LblExp9"
        Me.LblExp9.Size = New System.Drawing.Size(37, 12)
        Me.LblExp9.TabIndex = 16553
        Me.LblExp9.Text = "Label1"
        Me.LblExp9.Visible = False
        '
        'LblExp8
        '
        Me.LblExp8.AutoSize = True
        Me.LblExp8.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp8.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp8.Name = "LblExp8"
        Me.LblExp8.Size = New System.Drawing.Size(37, 12)
        Me.LblExp8.TabIndex = 16552
        Me.LblExp8.Text = "Label1"
        Me.LblExp8.Visible = False
        '
        'LblExp7
        '
        Me.LblExp7.AutoSize = True
        Me.LblExp7.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp7.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp7.Name = "LblExp7"
        Me.LblExp7.Size = New System.Drawing.Size(37, 12)
        Me.LblExp7.TabIndex = 16551
        Me.LblExp7.Text = "Label1"
        Me.LblExp7.Visible = False
        '
        'LblExp6
        '
        Me.LblExp6.AutoSize = True
        Me.LblExp6.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp6.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp6.Name = "LblExp6"
        Me.LblExp6.Size = New System.Drawing.Size(37, 12)
        Me.LblExp6.TabIndex = 16550
        Me.LblExp6.Text = "Label1"
        Me.LblExp6.Visible = False
        '
        'LblExp5
        '
        Me.LblExp5.AutoSize = True
        Me.LblExp5.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp5.Name = "LblExp5"
        Me.LblExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblExp5.TabIndex = 16549
        Me.LblExp5.Text = "Label1"
        Me.LblExp5.Visible = False
        '
        'LblExp4
        '
        Me.LblExp4.AutoSize = True
        Me.LblExp4.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp4.Name = "LblExp4"
        Me.LblExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblExp4.TabIndex = 16548
        Me.LblExp4.Text = "Label1"
        Me.LblExp4.Visible = False
        '
        'LblExp3
        '
        Me.LblExp3.AutoSize = True
        Me.LblExp3.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp3.Name = "LblExp3"
        Me.LblExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblExp3.TabIndex = 16547
        Me.LblExp3.Text = "Label1"
        Me.LblExp3.Visible = False
        '
        'LblExp2
        '
        Me.LblExp2.AutoSize = True
        Me.LblExp2.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp2.Name = "LblExp2"
        Me.LblExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblExp2.TabIndex = 16546
        Me.LblExp2.Text = "Label1"
        Me.LblExp2.Visible = False
        '
        'LblExp1
        '
        Me.LblExp1.AutoSize = True
        Me.LblExp1.Location = New System.Drawing.Point(-11, -25)
        Me.LblExp1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp1.Name = "LblExp1"
        Me.LblExp1.Size = New System.Drawing.Size(37, 12)
        Me.LblExp1.TabIndex = 16545
        Me.LblExp1.Text = "Label1"
        Me.LblExp1.Visible = False
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.Location = New System.Drawing.Point(450, 78)
        Me.LblExp0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(46, 12)
        Me.LblExp0.TabIndex = 16544
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'Label510
        '
        Me.Label510.AutoSize = True
        Me.Label510.Location = New System.Drawing.Point(-11, -25)
        Me.Label510.Margin = New System.Windows.Forms.Padding(0)
        Me.Label510.Name = "Label510"
        Me.Label510.Size = New System.Drawing.Size(37, 12)
        Me.Label510.TabIndex = 16543
        Me.Label510.Text = "Label1"
        Me.Label510.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(-11, -25)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(37, 12)
        Me.Label59.TabIndex = 16542
        Me.Label59.Text = "Label1"
        Me.Label59.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(-11, -25)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(37, 12)
        Me.Label58.TabIndex = 16541
        Me.Label58.Text = "Label1"
        Me.Label58.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(-11, -25)
        Me.Label57.Margin = New System.Windows.Forms.Padding(0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(37, 12)
        Me.Label57.TabIndex = 16540
        Me.Label57.Text = "Label1"
        Me.Label57.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(-11, -25)
        Me.Label56.Margin = New System.Windows.Forms.Padding(0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(37, 12)
        Me.Label56.TabIndex = 16539
        Me.Label56.Text = "Label1"
        Me.Label56.Visible = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(-11, -25)
        Me.Label55.Margin = New System.Windows.Forms.Padding(0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(37, 12)
        Me.Label55.TabIndex = 16538
        Me.Label55.Text = "Label1"
        Me.Label55.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(-11, -25)
        Me.Label54.Margin = New System.Windows.Forms.Padding(0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(37, 12)
        Me.Label54.TabIndex = 16537
        Me.Label54.Text = "Label1"
        Me.Label54.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(-11, -25)
        Me.Label53.Margin = New System.Windows.Forms.Padding(0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(37, 12)
        Me.Label53.TabIndex = 16536
        Me.Label53.Text = "Label1"
        Me.Label53.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(-11, -25)
        Me.Label52.Margin = New System.Windows.Forms.Padding(0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(37, 12)
        Me.Label52.TabIndex = 16535
        Me.Label52.Text = "Label1"
        Me.Label52.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(-11, -25)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(37, 12)
        Me.Label51.TabIndex = 16534
        Me.Label51.Text = "Label1"
        Me.Label51.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(453, 57)
        Me.Label50.Margin = New System.Windows.Forms.Padding(0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(43, 12)
        Me.Label50.TabIndex = 16533
        Me.Label50.Text = "Label50"
        Me.Label50.Visible = False
        '
        'Label4110
        '
        Me.Label4110.AutoSize = True
        Me.Label4110.Location = New System.Drawing.Point(-11, -25)
        Me.Label4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4110.Name = "Label4110"
        Me.Label4110.Size = New System.Drawing.Size(37, 12)
        Me.Label4110.TabIndex = 16532
        Me.Label4110.Text = "Label1"
        Me.Label4110.Visible = False
        '
        'Label4109
        '
        Me.Label4109.AutoSize = True
        Me.Label4109.Location = New System.Drawing.Point(-11, -25)
        Me.Label4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4109.Name = "Label4109"
        Me.Label4109.Size = New System.Drawing.Size(37, 12)
        Me.Label4109.TabIndex = 16531
        Me.Label4109.Text = "Label1"
        Me.Label4109.Visible = False
        '
        'Label4108
        '
        Me.Label4108.AutoSize = True
        Me.Label4108.Location = New System.Drawing.Point(-11, -25)
        Me.Label4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4108.Name = "Label4108"
        Me.Label4108.Size = New System.Drawing.Size(37, 12)
        Me.Label4108.TabIndex = 16530
        Me.Label4108.Text = "Label1"
        Me.Label4108.Visible = False
        '
        'Label4107
        '
        Me.Label4107.AutoSize = True
        Me.Label4107.Location = New System.Drawing.Point(-11, -25)
        Me.Label4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4107.Name = "Label4107"
        Me.Label4107.Size = New System.Drawing.Size(37, 12)
        Me.Label4107.TabIndex = 16529
        Me.Label4107.Text = "Label1"
        Me.Label4107.Visible = False
        '
        'Label4106
        '
        Me.Label4106.AutoSize = True
        Me.Label4106.Location = New System.Drawing.Point(-11, -25)
        Me.Label4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4106.Name = "Label4106"
        Me.Label4106.Size = New System.Drawing.Size(37, 12)
        Me.Label4106.TabIndex = 16528
        Me.Label4106.Text = "Label1"
        Me.Label4106.Visible = False
        '
        'Label4105
        '
        Me.Label4105.AutoSize = True
        Me.Label4105.Location = New System.Drawing.Point(-11, -25)
        Me.Label4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4105.Name = "Label4105"
        Me.Label4105.Size = New System.Drawing.Size(37, 12)
        Me.Label4105.TabIndex = 16527
        Me.Label4105.Text = "Label1"
        Me.Label4105.Visible = False
        '
        'Label4104
        '
        Me.Label4104.AutoSize = True
        Me.Label4104.Location = New System.Drawing.Point(-11, -25)
        Me.Label4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4104.Name = "Label4104"
        Me.Label4104.Size = New System.Drawing.Size(37, 12)
        Me.Label4104.TabIndex = 16526
        Me.Label4104.Text = "Label1"
        Me.Label4104.Visible = False
        '
        'Label4103
        '
        Me.Label4103.AutoSize = True
        Me.Label4103.Location = New System.Drawing.Point(-11, -25)
        Me.Label4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4103.Name = "Label4103"
        Me.Label4103.Size = New System.Drawing.Size(37, 12)
        Me.Label4103.TabIndex = 16525
        Me.Label4103.Text = "Label1"
        Me.Label4103.Visible = False
        '
        'Label4102
        '
        Me.Label4102.AutoSize = True
        Me.Label4102.Location = New System.Drawing.Point(-11, -25)
        Me.Label4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4102.Name = "Label4102"
        Me.Label4102.Size = New System.Drawing.Size(37, 12)
        Me.Label4102.TabIndex = 16524
        Me.Label4102.Text = "Label1"
        Me.Label4102.Visible = False
        '
        'Label4101
        '
        Me.Label4101.AutoSize = True
        Me.Label4101.Location = New System.Drawing.Point(-11, -25)
        Me.Label4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4101.Name = "Label4101"
        Me.Label4101.Size = New System.Drawing.Size(37, 12)
        Me.Label4101.TabIndex = 16523
        Me.Label4101.Text = "Label1"
        Me.Label4101.Visible = False
        '
        'Label4100
        '
        Me.Label4100.AutoSize = True
        Me.Label4100.Location = New System.Drawing.Point(-11, -25)
        Me.Label4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4100.Name = "Label4100"
        Me.Label4100.Size = New System.Drawing.Size(37, 12)
        Me.Label4100.TabIndex = 16522
        Me.Label4100.Text = "Label1"
        Me.Label4100.Visible = False
        '
        'Label499
        '
        Me.Label499.AutoSize = True
        Me.Label499.Location = New System.Drawing.Point(-11, -25)
        Me.Label499.Margin = New System.Windows.Forms.Padding(0)
        Me.Label499.Name = "Label499"
        Me.Label499.Size = New System.Drawing.Size(37, 12)
        Me.Label499.TabIndex = 16521
        Me.Label499.Text = "Label1"
        Me.Label499.Visible = False
        '
        'Label498
        '
        Me.Label498.AutoSize = True
        Me.Label498.Location = New System.Drawing.Point(-11, -25)
        Me.Label498.Margin = New System.Windows.Forms.Padding(0)
        Me.Label498.Name = "Label498"
        Me.Label498.Size = New System.Drawing.Size(37, 12)
        Me.Label498.TabIndex = 16520
        Me.Label498.Text = "Label1"
        Me.Label498.Visible = False
        '
        'Label497
        '
        Me.Label497.AutoSize = True
        Me.Label497.Location = New System.Drawing.Point(-11, -25)
        Me.Label497.Margin = New System.Windows.Forms.Padding(0)
        Me.Label497.Name = "Label497"
        Me.Label497.Size = New System.Drawing.Size(37, 12)
        Me.Label497.TabIndex = 16519
        Me.Label497.Text = "Label1"
        Me.Label497.Visible = False
        '
        'Label496
        '
        Me.Label496.AutoSize = True
        Me.Label496.Location = New System.Drawing.Point(-11, -25)
        Me.Label496.Margin = New System.Windows.Forms.Padding(0)
        Me.Label496.Name = "Label496"
        Me.Label496.Size = New System.Drawing.Size(37, 12)
        Me.Label496.TabIndex = 16518
        Me.Label496.Text = "Label1"
        Me.Label496.Visible = False
        '
        'Label495
        '
        Me.Label495.AutoSize = True
        Me.Label495.Location = New System.Drawing.Point(-11, -25)
        Me.Label495.Margin = New System.Windows.Forms.Padding(0)
        Me.Label495.Name = "Label495"
        Me.Label495.Size = New System.Drawing.Size(37, 12)
        Me.Label495.TabIndex = 16517
        Me.Label495.Text = "Label1"
        Me.Label495.Visible = False
        '
        'Label494
        '
        Me.Label494.AutoSize = True
        Me.Label494.Location = New System.Drawing.Point(-11, -25)
        Me.Label494.Margin = New System.Windows.Forms.Padding(0)
        Me.Label494.Name = "Label494"
        Me.Label494.Size = New System.Drawing.Size(37, 12)
        Me.Label494.TabIndex = 16516
        Me.Label494.Text = "Label1"
        Me.Label494.Visible = False
        '
        'Label493
        '
        Me.Label493.AutoSize = True
        Me.Label493.Location = New System.Drawing.Point(-11, -25)
        Me.Label493.Margin = New System.Windows.Forms.Padding(0)
        Me.Label493.Name = "Label493"
        Me.Label493.Size = New System.Drawing.Size(37, 12)
        Me.Label493.TabIndex = 16515
        Me.Label493.Text = "Label1"
        Me.Label493.Visible = False
        '
        'Label492
        '
        Me.Label492.AutoSize = True
        Me.Label492.Location = New System.Drawing.Point(-11, -25)
        Me.Label492.Margin = New System.Windows.Forms.Padding(0)
        Me.Label492.Name = "Label492"
        Me.Label492.Size = New System.Drawing.Size(37, 12)
        Me.Label492.TabIndex = 16514
        Me.Label492.Text = "Label1"
        Me.Label492.Visible = False
        '
        'Label491
        '
        Me.Label491.AutoSize = True
        Me.Label491.Location = New System.Drawing.Point(-11, -25)
        Me.Label491.Margin = New System.Windows.Forms.Padding(0)
        Me.Label491.Name = "Label491"
        Me.Label491.Size = New System.Drawing.Size(37, 12)
        Me.Label491.TabIndex = 16513
        Me.Label491.Text = "Label1"
        Me.Label491.Visible = False
        '
        'Label490
        '
        Me.Label490.AutoSize = True
        Me.Label490.Location = New System.Drawing.Point(-11, -25)
        Me.Label490.Margin = New System.Windows.Forms.Padding(0)
        Me.Label490.Name = "Label490"
        Me.Label490.Size = New System.Drawing.Size(37, 12)
        Me.Label490.TabIndex = 16512
        Me.Label490.Text = "Label1"
        Me.Label490.Visible = False
        '
        'Label489
        '
        Me.Label489.AutoSize = True
        Me.Label489.Location = New System.Drawing.Point(-11, -25)
        Me.Label489.Margin = New System.Windows.Forms.Padding(0)
        Me.Label489.Name = "Label489"
        Me.Label489.Size = New System.Drawing.Size(37, 12)
        Me.Label489.TabIndex = 16511
        Me.Label489.Text = "Label1"
        Me.Label489.Visible = False
        '
        'Label488
        '
        Me.Label488.AutoSize = True
        Me.Label488.Location = New System.Drawing.Point(-11, -25)
        Me.Label488.Margin = New System.Windows.Forms.Padding(0)
        Me.Label488.Name = "Label488"
        Me.Label488.Size = New System.Drawing.Size(37, 12)
        Me.Label488.TabIndex = 16510
        Me.Label488.Text = "Label1"
        Me.Label488.Visible = False
        '
        'Label487
        '
        Me.Label487.AutoSize = True
        Me.Label487.Location = New System.Drawing.Point(-11, -25)
        Me.Label487.Margin = New System.Windows.Forms.Padding(0)
        Me.Label487.Name = "Label487"
        Me.Label487.Size = New System.Drawing.Size(37, 12)
        Me.Label487.TabIndex = 16509
        Me.Label487.Text = "Label1"
        Me.Label487.Visible = False
        '
        'Label486
        '
        Me.Label486.AutoSize = True
        Me.Label486.Location = New System.Drawing.Point(-11, -25)
        Me.Label486.Margin = New System.Windows.Forms.Padding(0)
        Me.Label486.Name = "Label486"
        Me.Label486.Size = New System.Drawing.Size(37, 12)
        Me.Label486.TabIndex = 16508
        Me.Label486.Text = "Label1"
        Me.Label486.Visible = False
        '
        'Label485
        '
        Me.Label485.AutoSize = True
        Me.Label485.Location = New System.Drawing.Point(-11, -25)
        Me.Label485.Margin = New System.Windows.Forms.Padding(0)
        Me.Label485.Name = "Label485"
        Me.Label485.Size = New System.Drawing.Size(37, 12)
        Me.Label485.TabIndex = 16507
        Me.Label485.Text = "Label1"
        Me.Label485.Visible = False
        '
        'Label484
        '
        Me.Label484.AutoSize = True
        Me.Label484.Location = New System.Drawing.Point(-11, -25)
        Me.Label484.Margin = New System.Windows.Forms.Padding(0)
        Me.Label484.Name = "Label484"
        Me.Label484.Size = New System.Drawing.Size(37, 12)
        Me.Label484.TabIndex = 16506
        Me.Label484.Text = "Label1"
        Me.Label484.Visible = False
        '
        'Label483
        '
        Me.Label483.AutoSize = True
        Me.Label483.Location = New System.Drawing.Point(-11, -25)
        Me.Label483.Margin = New System.Windows.Forms.Padding(0)
        Me.Label483.Name = "Label483"
        Me.Label483.Size = New System.Drawing.Size(37, 12)
        Me.Label483.TabIndex = 16505
        Me.Label483.Text = "Label1"
        Me.Label483.Visible = False
        '
        'Label482
        '
        Me.Label482.AutoSize = True
        Me.Label482.Location = New System.Drawing.Point(-11, -25)
        Me.Label482.Margin = New System.Windows.Forms.Padding(0)
        Me.Label482.Name = "Label482"
        Me.Label482.Size = New System.Drawing.Size(37, 12)
        Me.Label482.TabIndex = 16504
        Me.Label482.Text = "Label1"
        Me.Label482.Visible = False
        '
        'Label481
        '
        Me.Label481.AutoSize = True
        Me.Label481.Location = New System.Drawing.Point(-11, -25)
        Me.Label481.Margin = New System.Windows.Forms.Padding(0)
        Me.Label481.Name = "Label481"
        Me.Label481.Size = New System.Drawing.Size(37, 12)
        Me.Label481.TabIndex = 16503
        Me.Label481.Text = "Label1"
        Me.Label481.Visible = False
        '
        'Label480
        '
        Me.Label480.AutoSize = True
        Me.Label480.Location = New System.Drawing.Point(-11, -25)
        Me.Label480.Margin = New System.Windows.Forms.Padding(0)
        Me.Label480.Name = "Label480"
        Me.Label480.Size = New System.Drawing.Size(37, 12)
        Me.Label480.TabIndex = 16502
        Me.Label480.Text = "Label1"
        Me.Label480.Visible = False
        '
        'Label479
        '
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(-11, -25)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(37, 12)
        Me.Label479.TabIndex = 16501
        Me.Label479.Text = "Label1"
        Me.Label479.Visible = False
        '
        'Label478
        '
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(-11, -25)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(37, 12)
        Me.Label478.TabIndex = 16500
        Me.Label478.Text = "Label1"
        Me.Label478.Visible = False
        '
        'CmdAray2
        '
        Me.CmdAray2.Location = New System.Drawing.Point(357, 343)
        Me.CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray2.Name = "CmdAray2"
        Me.CmdAray2.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray2.TabIndex = 16761
        Me.CmdAray2.TabStop = False
        Me.CmdAray2.Text = "Button1"
        Me.CmdAray2.UseVisualStyleBackColor = True
        Me.CmdAray2.Visible = False
        '
        'CmdAray1
        '
        Me.CmdAray1.Location = New System.Drawing.Point(349, 335)
        Me.CmdAray1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray1.Name = "CmdAray1"
        Me.CmdAray1.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray1.TabIndex = 16760
        Me.CmdAray1.TabStop = False
        Me.CmdAray1.Text = "Button1"
        Me.CmdAray1.UseVisualStyleBackColor = True
        Me.CmdAray1.Visible = False
        '
        'CmdAray0
        '
        Me.CmdAray0.Location = New System.Drawing.Point(216, 360)
        Me.CmdAray0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray0.Name = "CmdAray0"
        Me.CmdAray0.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray0.TabIndex = 16759
        Me.CmdAray0.TabStop = False
        Me.CmdAray0.Text = "CmdAray0"
        Me.CmdAray0.UseVisualStyleBackColor = True
        Me.CmdAray0.Visible = False
        '
        'CmdEsc
        '
        Me.CmdEsc.Location = New System.Drawing.Point(398, 302)
        Me.CmdEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdEsc.Name = "CmdEsc"
        Me.CmdEsc.Size = New System.Drawing.Size(54, 25)
        Me.CmdEsc.TabIndex = 16758
        Me.CmdEsc.Text = "CmdEsc"
        Me.CmdEsc.UseVisualStyleBackColor = True
        Me.CmdEsc.Visible = False
        '
        'FrameRmk
        '
        Me.FrameRmk.Controls.Add(Me.OptRmk1)
        Me.FrameRmk.Controls.Add(Me.OptRmk0)
        Me.FrameRmk.Location = New System.Drawing.Point(341, 604)
        Me.FrameRmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Name = "FrameRmk"
        Me.FrameRmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Size = New System.Drawing.Size(90, 54)
        Me.FrameRmk.TabIndex = 16757
        Me.FrameRmk.TabStop = False
        Me.FrameRmk.Text = "FrameRmk"
        Me.FrameRmk.Visible = False
        '
        'Text8110
        '
        Me.Text8110.Location = New System.Drawing.Point(621, 605)
        Me.Text8110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8110.Name = "Text8110"
        Me.Text8110.Size = New System.Drawing.Size(58, 22)
        Me.Text8110.TabIndex = 16756
        Me.Text8110.Text = "TextBox1"
        Me.Text8110.Visible = False
        '
        'Text8109
        '
        Me.Text8109.Location = New System.Drawing.Point(613, 597)
        Me.Text8109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8109.Name = "Text8109"
        Me.Text8109.Size = New System.Drawing.Size(58, 22)
        Me.Text8109.TabIndex = 16755
        Me.Text8109.Text = "TextBox1"
        Me.Text8109.Visible = False
        '
        'Text8108
        '
        Me.Text8108.Location = New System.Drawing.Point(605, 589)
        Me.Text8108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8108.Name = "Text8108"
        Me.Text8108.Size = New System.Drawing.Size(58, 22)
        Me.Text8108.TabIndex = 16754
        Me.Text8108.Text = "TextBox1"
        Me.Text8108.Visible = False
        '
        'Text8107
        '
        Me.Text8107.Location = New System.Drawing.Point(597, 581)
        Me.Text8107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8107.Name = "Text8107"
        Me.Text8107.Size = New System.Drawing.Size(58, 22)
        Me.Text8107.TabIndex = 16753
        Me.Text8107.Text = "TextBox1"
        Me.Text8107.Visible = False
        '
        'Text106
        '
        Me.Text106.Location = New System.Drawing.Point(589, 573)
        Me.Text106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text106.Name = "Text106"
        Me.Text106.Size = New System.Drawing.Size(58, 22)
        Me.Text106.TabIndex = 16752
        Me.Text106.Text = "TextBox1"
        Me.Text106.Visible = False
        '
        'Text105
        '
        Me.Text105.Location = New System.Drawing.Point(581, 565)
        Me.Text105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text105.Name = "Text105"
        Me.Text105.Size = New System.Drawing.Size(58, 22)
        Me.Text105.TabIndex = 16751
        Me.Text105.Text = "TextBox1"
        Me.Text105.Visible = False
        '
        'Text8104
        '
        Me.Text8104.Location = New System.Drawing.Point(573, 557)
        Me.Text8104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8104.Name = "Text8104"
        Me.Text8104.Size = New System.Drawing.Size(58, 22)
        Me.Text8104.TabIndex = 16750
        Me.Text8104.Text = "TextBox1"
        Me.Text8104.Visible = False
        '
        'Text8103
        '
        Me.Text8103.Location = New System.Drawing.Point(565, 549)
        Me.Text8103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8103.Name = "Text8103"
        Me.Text8103.Size = New System.Drawing.Size(58, 22)
        Me.Text8103.TabIndex = 16749
        Me.Text8103.Text = "TextBox1"
        Me.Text8103.Visible = False
        '
        'Text8102
        '
        Me.Text8102.Location = New System.Drawing.Point(557, 541)
        Me.Text8102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8102.Name = "Text8102"
        Me.Text8102.Size = New System.Drawing.Size(58, 22)
        Me.Text8102.TabIndex = 16748
        Me.Text8102.Text = "TextBox1"
        Me.Text8102.Visible = False
        '
        'Text8100
        '
        Me.Text8100.Location = New System.Drawing.Point(541, 525)
        Me.Text8100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8100.Name = "Text8100"
        Me.Text8100.Size = New System.Drawing.Size(58, 22)
        Me.Text8100.TabIndex = 16746
        Me.Text8100.Text = "TextBox1"
        Me.Text8100.Visible = False
        '
        'Text899
        '
        Me.Text899.Location = New System.Drawing.Point(533, 517)
        Me.Text899.Margin = New System.Windows.Forms.Padding(0)
        Me.Text899.Name = "Text899"
        Me.Text899.Size = New System.Drawing.Size(58, 22)
        Me.Text899.TabIndex = 16745
        Me.Text899.Text = "TextBox1"
        Me.Text899.Visible = False
        '
        'Text897
        '
        Me.Text897.Location = New System.Drawing.Point(517, 501)
        Me.Text897.Margin = New System.Windows.Forms.Padding(0)
        Me.Text897.Name = "Text897"
        Me.Text897.Size = New System.Drawing.Size(58, 22)
        Me.Text897.TabIndex = 16743
        Me.Text897.Text = "TextBox1"
        Me.Text897.Visible = False
        '
        'Text896
        '
        Me.Text896.Location = New System.Drawing.Point(509, 493)
        Me.Text896.Margin = New System.Windows.Forms.Padding(0)
        Me.Text896.Name = "Text896"
        Me.Text896.Size = New System.Drawing.Size(58, 22)
        Me.Text896.TabIndex = 16742
        Me.Text896.Text = "TextBox1"
        Me.Text896.Visible = False
        '
        'Text8101
        '
        Me.Text8101.Location = New System.Drawing.Point(549, 533)
        Me.Text8101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8101.Name = "Text8101"
        Me.Text8101.Size = New System.Drawing.Size(58, 22)
        Me.Text8101.TabIndex = 16747
        Me.Text8101.Text = "TextBox1"
        Me.Text8101.Visible = False
        '
        'Text898
        '
        Me.Text898.Location = New System.Drawing.Point(525, 509)
        Me.Text898.Margin = New System.Windows.Forms.Padding(0)
        Me.Text898.Name = "Text898"
        Me.Text898.Size = New System.Drawing.Size(58, 22)
        Me.Text898.TabIndex = 16744
        Me.Text898.Text = "TextBox1"
        Me.Text898.Visible = False
        '
        'Text895
        '
        Me.Text895.Location = New System.Drawing.Point(501, 485)
        Me.Text895.Margin = New System.Windows.Forms.Padding(0)
        Me.Text895.Name = "Text895"
        Me.Text895.Size = New System.Drawing.Size(58, 22)
        Me.Text895.TabIndex = 16741
        Me.Text895.Text = "TextBox1"
        Me.Text895.Visible = False
        '
        'Text894
        '
        Me.Text894.Location = New System.Drawing.Point(493, 477)
        Me.Text894.Margin = New System.Windows.Forms.Padding(0)
        Me.Text894.Name = "Text894"
        Me.Text894.Size = New System.Drawing.Size(58, 22)
        Me.Text894.TabIndex = 16740
        Me.Text894.Text = "TextBox1"
        Me.Text894.Visible = False
        '
        'Text893
        '
        Me.Text893.Location = New System.Drawing.Point(485, 469)
        Me.Text893.Margin = New System.Windows.Forms.Padding(0)
        Me.Text893.Name = "Text893"
        Me.Text893.Size = New System.Drawing.Size(58, 22)
        Me.Text893.TabIndex = 16739
        Me.Text893.Text = "TextBox1"
        Me.Text893.Visible = False
        '
        'Text892
        '
        Me.Text892.Location = New System.Drawing.Point(477, 461)
        Me.Text892.Margin = New System.Windows.Forms.Padding(0)
        Me.Text892.Name = "Text892"
        Me.Text892.Size = New System.Drawing.Size(58, 22)
        Me.Text892.TabIndex = 16738
        Me.Text892.Text = "TextBox1"
        Me.Text892.Visible = False
        '
        'Text891
        '
        Me.Text891.Location = New System.Drawing.Point(469, 453)
        Me.Text891.Margin = New System.Windows.Forms.Padding(0)
        Me.Text891.Name = "Text891"
        Me.Text891.Size = New System.Drawing.Size(58, 22)
        Me.Text891.TabIndex = 16737
        Me.Text891.Text = "TextBox1"
        Me.Text891.Visible = False
        '
        'Text890
        '
        Me.Text890.Location = New System.Drawing.Point(461, 445)
        Me.Text890.Margin = New System.Windows.Forms.Padding(0)
        Me.Text890.Name = "Text890"
        Me.Text890.Size = New System.Drawing.Size(58, 22)
        Me.Text890.TabIndex = 16736
        Me.Text890.Text = "TextBox1"
        Me.Text890.Visible = False
        '
        'Text889
        '
        Me.Text889.Location = New System.Drawing.Point(453, 437)
        Me.Text889.Margin = New System.Windows.Forms.Padding(0)
        Me.Text889.Name = "Text889"
        Me.Text889.Size = New System.Drawing.Size(58, 22)
        Me.Text889.TabIndex = 16735
        Me.Text889.Text = "TextBox1"
        Me.Text889.Visible = False
        '
        'Text887
        '
        Me.Text887.Location = New System.Drawing.Point(437, 421)
        Me.Text887.Margin = New System.Windows.Forms.Padding(0)
        Me.Text887.Name = "Text887"
        Me.Text887.Size = New System.Drawing.Size(58, 22)
        Me.Text887.TabIndex = 16733
        Me.Text887.Text = "TextBox1"
        Me.Text887.Visible = False
        '
        'Text886
        '
        Me.Text886.Location = New System.Drawing.Point(429, 413)
        Me.Text886.Margin = New System.Windows.Forms.Padding(0)
        Me.Text886.Name = "Text886"
        Me.Text886.Size = New System.Drawing.Size(58, 22)
        Me.Text886.TabIndex = 16732
        Me.Text886.Text = "TextBox1"
        Me.Text886.Visible = False
        '
        'Text884
        '
        Me.Text884.Location = New System.Drawing.Point(421, 405)
        Me.Text884.Margin = New System.Windows.Forms.Padding(0)
        Me.Text884.Name = "Text884"
        Me.Text884.Size = New System.Drawing.Size(58, 22)
        Me.Text884.TabIndex = 16731
        Me.Text884.Text = "TextBox1"
        Me.Text884.Visible = False
        '
        'Text885
        '
        Me.Text885.Location = New System.Drawing.Point(413, 397)
        Me.Text885.Margin = New System.Windows.Forms.Padding(0)
        Me.Text885.Name = "Text885"
        Me.Text885.Size = New System.Drawing.Size(58, 22)
        Me.Text885.TabIndex = 16730
        Me.Text885.Text = "TextBox1"
        Me.Text885.Visible = False
        '
        'Text883
        '
        Me.Text883.Location = New System.Drawing.Point(405, 389)
        Me.Text883.Margin = New System.Windows.Forms.Padding(0)
        Me.Text883.Name = "Text883"
        Me.Text883.Size = New System.Drawing.Size(58, 22)
        Me.Text883.TabIndex = 16729
        Me.Text883.Text = "TextBox1"
        Me.Text883.Visible = False
        '
        'Text888
        '
        Me.Text888.Location = New System.Drawing.Point(445, 429)
        Me.Text888.Margin = New System.Windows.Forms.Padding(0)
        Me.Text888.Name = "Text888"
        Me.Text888.Size = New System.Drawing.Size(58, 22)
        Me.Text888.TabIndex = 16734
        Me.Text888.Text = "TextBox1"
        Me.Text888.Visible = False
        '
        'Text882
        '
        Me.Text882.Location = New System.Drawing.Point(397, 381)
        Me.Text882.Margin = New System.Windows.Forms.Padding(0)
        Me.Text882.Name = "Text882"
        Me.Text882.Size = New System.Drawing.Size(58, 22)
        Me.Text882.TabIndex = 16728
        Me.Text882.Text = "TextBox1"
        Me.Text882.Visible = False
        '
        'Text881
        '
        Me.Text881.Location = New System.Drawing.Point(389, 373)
        Me.Text881.Margin = New System.Windows.Forms.Padding(0)
        Me.Text881.Name = "Text881"
        Me.Text881.Size = New System.Drawing.Size(58, 22)
        Me.Text881.TabIndex = 16727
        Me.Text881.Text = "TextBox1"
        Me.Text881.Visible = False
        '
        'Text880
        '
        Me.Text880.Location = New System.Drawing.Point(381, 365)
        Me.Text880.Margin = New System.Windows.Forms.Padding(0)
        Me.Text880.Name = "Text880"
        Me.Text880.Size = New System.Drawing.Size(58, 22)
        Me.Text880.TabIndex = 16726
        Me.Text880.Text = "TextBox1"
        Me.Text880.Visible = False
        '
        'Text879
        '
        Me.Text879.Location = New System.Drawing.Point(373, 357)
        Me.Text879.Margin = New System.Windows.Forms.Padding(0)
        Me.Text879.Name = "Text879"
        Me.Text879.Size = New System.Drawing.Size(58, 22)
        Me.Text879.TabIndex = 16725
        Me.Text879.Text = "TextBox1"
        Me.Text879.Visible = False
        '
        'Text878
        '
        Me.Text878.Location = New System.Drawing.Point(365, 349)
        Me.Text878.Margin = New System.Windows.Forms.Padding(0)
        Me.Text878.Name = "Text878"
        Me.Text878.Size = New System.Drawing.Size(58, 22)
        Me.Text878.TabIndex = 16724
        Me.Text878.Text = "TextBox1"
        Me.Text878.Visible = False
        '
        'Text877
        '
        Me.Text877.Location = New System.Drawing.Point(357, 341)
        Me.Text877.Margin = New System.Windows.Forms.Padding(0)
        Me.Text877.Name = "Text877"
        Me.Text877.Size = New System.Drawing.Size(58, 22)
        Me.Text877.TabIndex = 16723
        Me.Text877.Text = "TextBox1"
        Me.Text877.Visible = False
        '
        'Text876
        '
        Me.Text876.Location = New System.Drawing.Point(349, 333)
        Me.Text876.Margin = New System.Windows.Forms.Padding(0)
        Me.Text876.Name = "Text876"
        Me.Text876.Size = New System.Drawing.Size(58, 22)
        Me.Text876.TabIndex = 16722
        Me.Text876.Text = "TextBox1"
        Me.Text876.Visible = False
        '
        'Text875
        '
        Me.Text875.Location = New System.Drawing.Point(341, 325)
        Me.Text875.Margin = New System.Windows.Forms.Padding(0)
        Me.Text875.Name = "Text875"
        Me.Text875.Size = New System.Drawing.Size(58, 22)
        Me.Text875.TabIndex = 16721
        Me.Text875.Text = "TextBox1"
        Me.Text875.Visible = False
        '
        'Text874
        '
        Me.Text874.Location = New System.Drawing.Point(333, 317)
        Me.Text874.Margin = New System.Windows.Forms.Padding(0)
        Me.Text874.Name = "Text874"
        Me.Text874.Size = New System.Drawing.Size(58, 22)
        Me.Text874.TabIndex = 16720
        Me.Text874.Text = "TextBox1"
        Me.Text874.Visible = False
        '
        'Text873
        '
        Me.Text873.Location = New System.Drawing.Point(325, 309)
        Me.Text873.Margin = New System.Windows.Forms.Padding(0)
        Me.Text873.Name = "Text873"
        Me.Text873.Size = New System.Drawing.Size(58, 22)
        Me.Text873.TabIndex = 16719
        Me.Text873.Text = "TextBox1"
        Me.Text873.Visible = False
        '
        'Text872
        '
        Me.Text872.Location = New System.Drawing.Point(317, 301)
        Me.Text872.Margin = New System.Windows.Forms.Padding(0)
        Me.Text872.Name = "Text872"
        Me.Text872.Size = New System.Drawing.Size(58, 22)
        Me.Text872.TabIndex = 16718
        Me.Text872.Text = "TextBox1"
        Me.Text872.Visible = False
        '
        'Text871
        '
        Me.Text871.Location = New System.Drawing.Point(309, 293)
        Me.Text871.Margin = New System.Windows.Forms.Padding(0)
        Me.Text871.Name = "Text871"
        Me.Text871.Size = New System.Drawing.Size(58, 22)
        Me.Text871.TabIndex = 16717
        Me.Text871.Text = "TextBox1"
        Me.Text871.Visible = False
        '
        'Text870
        '
        Me.Text870.Location = New System.Drawing.Point(301, 285)
        Me.Text870.Margin = New System.Windows.Forms.Padding(0)
        Me.Text870.Name = "Text870"
        Me.Text870.Size = New System.Drawing.Size(58, 22)
        Me.Text870.TabIndex = 16716
        Me.Text870.Text = "TextBox1"
        Me.Text870.Visible = False
        '
        'Text869
        '
        Me.Text869.Location = New System.Drawing.Point(293, 277)
        Me.Text869.Margin = New System.Windows.Forms.Padding(0)
        Me.Text869.Name = "Text869"
        Me.Text869.Size = New System.Drawing.Size(58, 22)
        Me.Text869.TabIndex = 16715
        Me.Text869.Text = "TextBox1"
        Me.Text869.Visible = False
        '
        'Text868
        '
        Me.Text868.Location = New System.Drawing.Point(285, 269)
        Me.Text868.Margin = New System.Windows.Forms.Padding(0)
        Me.Text868.Name = "Text868"
        Me.Text868.Size = New System.Drawing.Size(58, 22)
        Me.Text868.TabIndex = 16714
        Me.Text868.Text = "TextBox1"
        Me.Text868.Visible = False
        '
        'Text867
        '
        Me.Text867.Location = New System.Drawing.Point(277, 261)
        Me.Text867.Margin = New System.Windows.Forms.Padding(0)
        Me.Text867.Name = "Text867"
        Me.Text867.Size = New System.Drawing.Size(58, 22)
        Me.Text867.TabIndex = 16713
        Me.Text867.Text = "TextBox1"
        Me.Text867.Visible = False
        '
        'Text866
        '
        Me.Text866.Location = New System.Drawing.Point(269, 253)
        Me.Text866.Margin = New System.Windows.Forms.Padding(0)
        Me.Text866.Name = "Text866"
        Me.Text866.Size = New System.Drawing.Size(58, 22)
        Me.Text866.TabIndex = 16712
        Me.Text866.Text = "TextBox1"
        Me.Text866.Visible = False
        '
        'Text865
        '
        Me.Text865.Location = New System.Drawing.Point(261, 245)
        Me.Text865.Margin = New System.Windows.Forms.Padding(0)
        Me.Text865.Name = "Text865"
        Me.Text865.Size = New System.Drawing.Size(58, 22)
        Me.Text865.TabIndex = 16711
        Me.Text865.Text = "TextBox1"
        Me.Text865.Visible = False
        '
        'Text864
        '
        Me.Text864.Location = New System.Drawing.Point(253, 237)
        Me.Text864.Margin = New System.Windows.Forms.Padding(0)
        Me.Text864.Name = "Text864"
        Me.Text864.Size = New System.Drawing.Size(58, 22)
        Me.Text864.TabIndex = 16710
        Me.Text864.Text = "TextBox1"
        Me.Text864.Visible = False
        '
        'Text863
        '
        Me.Text863.Location = New System.Drawing.Point(245, 229)
        Me.Text863.Margin = New System.Windows.Forms.Padding(0)
        Me.Text863.Name = "Text863"
        Me.Text863.Size = New System.Drawing.Size(58, 22)
        Me.Text863.TabIndex = 16709
        Me.Text863.Text = "TextBox1"
        Me.Text863.Visible = False
        '
        'Text862
        '
        Me.Text862.Location = New System.Drawing.Point(237, 221)
        Me.Text862.Margin = New System.Windows.Forms.Padding(0)
        Me.Text862.Name = "Text862"
        Me.Text862.Size = New System.Drawing.Size(58, 22)
        Me.Text862.TabIndex = 16708
        Me.Text862.Text = "TextBox1"
        Me.Text862.Visible = False
        '
        'Text861
        '
        Me.Text861.Location = New System.Drawing.Point(229, 213)
        Me.Text861.Margin = New System.Windows.Forms.Padding(0)
        Me.Text861.Name = "Text861"
        Me.Text861.Size = New System.Drawing.Size(58, 22)
        Me.Text861.TabIndex = 16707
        Me.Text861.Text = "TextBox1"
        Me.Text861.Visible = False
        '
        'Text860
        '
        Me.Text860.Location = New System.Drawing.Point(221, 205)
        Me.Text860.Margin = New System.Windows.Forms.Padding(0)
        Me.Text860.Name = "Text860"
        Me.Text860.Size = New System.Drawing.Size(58, 22)
        Me.Text860.TabIndex = 16706
        Me.Text860.Text = "TextBox1"
        Me.Text860.Visible = False
        '
        'Text859
        '
        Me.Text859.Location = New System.Drawing.Point(213, 197)
        Me.Text859.Margin = New System.Windows.Forms.Padding(0)
        Me.Text859.Name = "Text859"
        Me.Text859.Size = New System.Drawing.Size(58, 22)
        Me.Text859.TabIndex = 16705
        Me.Text859.Text = "TextBox1"
        Me.Text859.Visible = False
        '
        'Text858
        '
        Me.Text858.Location = New System.Drawing.Point(205, 189)
        Me.Text858.Margin = New System.Windows.Forms.Padding(0)
        Me.Text858.Name = "Text858"
        Me.Text858.Size = New System.Drawing.Size(58, 22)
        Me.Text858.TabIndex = 16704
        Me.Text858.Text = "TextBox1"
        Me.Text858.Visible = False
        '
        'Text857
        '
        Me.Text857.Location = New System.Drawing.Point(197, 181)
        Me.Text857.Margin = New System.Windows.Forms.Padding(0)
        Me.Text857.Name = "Text857"
        Me.Text857.Size = New System.Drawing.Size(58, 22)
        Me.Text857.TabIndex = 16703
        Me.Text857.Text = "TextBox1"
        Me.Text857.Visible = False
        '
        'Text856
        '
        Me.Text856.Location = New System.Drawing.Point(189, 173)
        Me.Text856.Margin = New System.Windows.Forms.Padding(0)
        Me.Text856.Name = "Text856"
        Me.Text856.Size = New System.Drawing.Size(58, 22)
        Me.Text856.TabIndex = 16702
        Me.Text856.Text = "TextBox1"
        Me.Text856.Visible = False
        '
        'Text855
        '
        Me.Text855.Location = New System.Drawing.Point(181, 165)
        Me.Text855.Margin = New System.Windows.Forms.Padding(0)
        Me.Text855.Name = "Text855"
        Me.Text855.Size = New System.Drawing.Size(58, 22)
        Me.Text855.TabIndex = 16701
        Me.Text855.Text = "TextBox1"
        Me.Text855.Visible = False
        '
        'Text854
        '
        Me.Text854.Location = New System.Drawing.Point(173, 157)
        Me.Text854.Margin = New System.Windows.Forms.Padding(0)
        Me.Text854.Name = "Text854"
        Me.Text854.Size = New System.Drawing.Size(58, 22)
        Me.Text854.TabIndex = 16700
        Me.Text854.Text = "TextBox1"
        Me.Text854.Visible = False
        '
        'Text853
        '
        Me.Text853.Location = New System.Drawing.Point(165, 149)
        Me.Text853.Margin = New System.Windows.Forms.Padding(0)
        Me.Text853.Name = "Text853"
        Me.Text853.Size = New System.Drawing.Size(58, 22)
        Me.Text853.TabIndex = 16699
        Me.Text853.Text = "TextBox1"
        Me.Text853.Visible = False
        '
        'Text852
        '
        Me.Text852.Location = New System.Drawing.Point(157, 141)
        Me.Text852.Margin = New System.Windows.Forms.Padding(0)
        Me.Text852.Name = "Text852"
        Me.Text852.Size = New System.Drawing.Size(58, 22)
        Me.Text852.TabIndex = 16698
        Me.Text852.Text = "TextBox1"
        Me.Text852.Visible = False
        '
        'Text851
        '
        Me.Text851.Location = New System.Drawing.Point(149, 133)
        Me.Text851.Margin = New System.Windows.Forms.Padding(0)
        Me.Text851.Name = "Text851"
        Me.Text851.Size = New System.Drawing.Size(58, 22)
        Me.Text851.TabIndex = 16697
        Me.Text851.Text = "TextBox1"
        Me.Text851.Visible = False
        '
        'Text850
        '
        Me.Text850.Location = New System.Drawing.Point(141, 125)
        Me.Text850.Margin = New System.Windows.Forms.Padding(0)
        Me.Text850.Name = "Text850"
        Me.Text850.Size = New System.Drawing.Size(58, 22)
        Me.Text850.TabIndex = 16696
        Me.Text850.Text = "TextBox1"
        Me.Text850.Visible = False
        '
        'Text849
        '
        Me.Text849.Location = New System.Drawing.Point(133, 117)
        Me.Text849.Margin = New System.Windows.Forms.Padding(0)
        Me.Text849.Name = "Text849"
        Me.Text849.Size = New System.Drawing.Size(58, 22)
        Me.Text849.TabIndex = 16695
        Me.Text849.Text = "TextBox1"
        Me.Text849.Visible = False
        '
        'Text848
        '
        Me.Text848.Location = New System.Drawing.Point(125, 109)
        Me.Text848.Margin = New System.Windows.Forms.Padding(0)
        Me.Text848.Name = "Text848"
        Me.Text848.Size = New System.Drawing.Size(58, 22)
        Me.Text848.TabIndex = 16694
        Me.Text848.Text = "TextBox1"
        Me.Text848.Visible = False
        '
        'Text847
        '
        Me.Text847.Location = New System.Drawing.Point(117, 101)
        Me.Text847.Margin = New System.Windows.Forms.Padding(0)
        Me.Text847.Name = "Text847"
        Me.Text847.Size = New System.Drawing.Size(58, 22)
        Me.Text847.TabIndex = 16693
        Me.Text847.Text = "TextBox1"
        Me.Text847.Visible = False
        '
        'Text846
        '
        Me.Text846.Location = New System.Drawing.Point(109, 93)
        Me.Text846.Margin = New System.Windows.Forms.Padding(0)
        Me.Text846.Name = "Text846"
        Me.Text846.Size = New System.Drawing.Size(58, 22)
        Me.Text846.TabIndex = 16692
        Me.Text846.Text = "TextBox1"
        Me.Text846.Visible = False
        '
        'Text845
        '
        Me.Text845.Location = New System.Drawing.Point(101, 85)
        Me.Text845.Margin = New System.Windows.Forms.Padding(0)
        Me.Text845.Name = "Text845"
        Me.Text845.Size = New System.Drawing.Size(58, 22)
        Me.Text845.TabIndex = 16691
        Me.Text845.Text = "TextBox1"
        Me.Text845.Visible = False
        '
        'Text844
        '
        Me.Text844.Location = New System.Drawing.Point(93, 77)
        Me.Text844.Margin = New System.Windows.Forms.Padding(0)
        Me.Text844.Name = "Text844"
        Me.Text844.Size = New System.Drawing.Size(58, 22)
        Me.Text844.TabIndex = 16690
        Me.Text844.Text = "TextBox1"
        Me.Text844.Visible = False
        '
        'Text843
        '
        Me.Text843.Location = New System.Drawing.Point(85, 69)
        Me.Text843.Margin = New System.Windows.Forms.Padding(0)
        Me.Text843.Name = "Text843"
        Me.Text843.Size = New System.Drawing.Size(58, 22)
        Me.Text843.TabIndex = 16689
        Me.Text843.Text = "TextBox1"
        Me.Text843.Visible = False
        '
        'Text842
        '
        Me.Text842.Location = New System.Drawing.Point(77, 61)
        Me.Text842.Margin = New System.Windows.Forms.Padding(0)
        Me.Text842.Name = "Text842"
        Me.Text842.Size = New System.Drawing.Size(58, 22)
        Me.Text842.TabIndex = 16688
        Me.Text842.Text = "TextBox1"
        Me.Text842.Visible = False
        '
        'Text841
        '
        Me.Text841.Location = New System.Drawing.Point(69, 53)
        Me.Text841.Margin = New System.Windows.Forms.Padding(0)
        Me.Text841.Name = "Text841"
        Me.Text841.Size = New System.Drawing.Size(58, 22)
        Me.Text841.TabIndex = 16687
        Me.Text841.Text = "TextBox1"
        Me.Text841.Visible = False
        '
        'Text840
        '
        Me.Text840.Location = New System.Drawing.Point(61, 45)
        Me.Text840.Margin = New System.Windows.Forms.Padding(0)
        Me.Text840.Name = "Text840"
        Me.Text840.Size = New System.Drawing.Size(58, 22)
        Me.Text840.TabIndex = 16686
        Me.Text840.Text = "TextBox1"
        Me.Text840.Visible = False
        '
        'Text839
        '
        Me.Text839.Location = New System.Drawing.Point(53, 37)
        Me.Text839.Margin = New System.Windows.Forms.Padding(0)
        Me.Text839.Name = "Text839"
        Me.Text839.Size = New System.Drawing.Size(58, 22)
        Me.Text839.TabIndex = 16685
        Me.Text839.Text = "TextBox1"
        Me.Text839.Visible = False
        '
        'Text838
        '
        Me.Text838.Location = New System.Drawing.Point(45, 29)
        Me.Text838.Margin = New System.Windows.Forms.Padding(0)
        Me.Text838.Name = "Text838"
        Me.Text838.Size = New System.Drawing.Size(58, 22)
        Me.Text838.TabIndex = 16684
        Me.Text838.Text = "TextBox1"
        Me.Text838.Visible = False
        '
        'Text837
        '
        Me.Text837.Location = New System.Drawing.Point(37, 21)
        Me.Text837.Margin = New System.Windows.Forms.Padding(0)
        Me.Text837.Name = "Text837"
        Me.Text837.Size = New System.Drawing.Size(58, 22)
        Me.Text837.TabIndex = 16683
        Me.Text837.Text = "TextBox1"
        Me.Text837.Visible = False
        '
        'Text833
        '
        Me.Text833.Location = New System.Drawing.Point(5, -11)
        Me.Text833.Margin = New System.Windows.Forms.Padding(0)
        Me.Text833.Name = "Text833"
        Me.Text833.Size = New System.Drawing.Size(58, 22)
        Me.Text833.TabIndex = 16679
        Me.Text833.Text = "TextBox1"
        Me.Text833.Visible = False
        '
        'Text836
        '
        Me.Text836.Location = New System.Drawing.Point(29, 13)
        Me.Text836.Margin = New System.Windows.Forms.Padding(0)
        Me.Text836.Name = "Text836"
        Me.Text836.Size = New System.Drawing.Size(58, 22)
        Me.Text836.TabIndex = 16682
        Me.Text836.Text = "TextBox1"
        Me.Text836.Visible = False
        '
        'Text835
        '
        Me.Text835.Location = New System.Drawing.Point(21, 5)
        Me.Text835.Margin = New System.Windows.Forms.Padding(0)
        Me.Text835.Name = "Text835"
        Me.Text835.Size = New System.Drawing.Size(58, 22)
        Me.Text835.TabIndex = 16681
        Me.Text835.Text = "TextBox1"
        Me.Text835.Visible = False
        '
        'Text834
        '
        Me.Text834.Location = New System.Drawing.Point(13, -3)
        Me.Text834.Margin = New System.Windows.Forms.Padding(0)
        Me.Text834.Name = "Text834"
        Me.Text834.Size = New System.Drawing.Size(58, 22)
        Me.Text834.TabIndex = 16680
        Me.Text834.Text = "TextBox1"
        Me.Text834.Visible = False
        '
        'Text832
        '
        Me.Text832.Location = New System.Drawing.Point(-3, -19)
        Me.Text832.Margin = New System.Windows.Forms.Padding(0)
        Me.Text832.Name = "Text832"
        Me.Text832.Size = New System.Drawing.Size(58, 22)
        Me.Text832.TabIndex = 16678
        Me.Text832.Text = "TextBox1"
        Me.Text832.Visible = False
        '
        'Text831
        '
        Me.Text831.Location = New System.Drawing.Point(718, 704)
        Me.Text831.Margin = New System.Windows.Forms.Padding(0)
        Me.Text831.Name = "Text831"
        Me.Text831.Size = New System.Drawing.Size(58, 22)
        Me.Text831.TabIndex = 16677
        Me.Text831.Text = "TextBox1"
        Me.Text831.Visible = False
        '
        'Text830
        '
        Me.Text830.Location = New System.Drawing.Point(710, 696)
        Me.Text830.Margin = New System.Windows.Forms.Padding(0)
        Me.Text830.Name = "Text830"
    End Sub
#End Region
End Class
