Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
		Me.FrameAcnt.SuspendLayout()
		Me.FramBnd.SuspendLayout()
		Me.FrameRmk.SuspendLayout()
		Me.FramDes.SuspendLayout()
		Me.FramPiCsRec.SuspendLayout()
		Me.FramVer.SuspendLayout()
		Me.Panel4.SuspendLayout()
		CType(Me.PicSignA,System.ComponentModel.ISupportInitialize).BeginInit
		Me.FramIndex.SuspendLayout()
		Me.FramDci.SuspendLayout()
		Me.FramNbr.SuspendLayout()
		Me.SuspendLayout
		'
		'OptKind1
		'
		Me.OptKind1.AutoSize = true
		Me.OptKind1.Location = New System.Drawing.Point(-6, 34)
		Me.OptKind1.Margin = New System.Windows.Forms.Padding(0)
		Me.OptKind1.Name = "OptKind1"
		Me.OptKind1.Size = New System.Drawing.Size(89, 16)
		Me.OptKind1.TabIndex = 1
		Me.OptKind1.TabStop = true
		Me.OptKind1.Text = "RadioButton1"
		Me.OptKind1.UseVisualStyleBackColor = true
		Me.OptKind1.Visible = false
		'
		'PanelBar
		'
		Me.PanelBar.Controls.Add(Me.LabelBar)
		Me.PanelBar.Controls.Add(Me.ProgressBar1)
		Me.PanelBar.Location = New System.Drawing.Point(171, 271)
		Me.PanelBar.Name = "PanelBar"
		Me.PanelBar.Size = New System.Drawing.Size(71, 66)
		Me.PanelBar.TabIndex = 17654
		Me.PanelBar.Visible = false
		'
		'LabelBar
		'
		Me.LabelBar.AutoSize = true
		Me.LabelBar.Location = New System.Drawing.Point(10, 35)
		Me.LabelBar.Name = "LabelBar"
		Me.LabelBar.Size = New System.Drawing.Size(48, 12)
		Me.LabelBar.TabIndex = 1
		Me.LabelBar.Text = "LabelBar"
		Me.LabelBar.Visible = false
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(9, 15)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(56, 9)
		Me.ProgressBar1.TabIndex = 0
		Me.ProgressBar1.Visible = false
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 679)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(764, 22)
		Me.StatusStrip1.TabIndex = 17653
		Me.StatusStrip1.Text = "StatusStrip1"
		Me.StatusStrip1.Visible = false
		'
		'ToolStripProgressBar1
		'
		Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
		Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(131, 17)
		Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
		'
		'OptNbr21
		'
		Me.OptNbr21.AutoSize = true
		Me.OptNbr21.Location = New System.Drawing.Point(51, 57)
		Me.OptNbr21.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr21.Name = "OptNbr21"
		Me.OptNbr21.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr21.TabIndex = 21
		Me.OptNbr21.TabStop = true
		Me.OptNbr21.Text = "RadioButton1"
		Me.OptNbr21.UseVisualStyleBackColor = true
		Me.OptNbr21.Visible = false
		'
		'OptNbr18
		'
		Me.OptNbr18.AutoSize = true
		Me.OptNbr18.Location = New System.Drawing.Point(43, 49)
		Me.OptNbr18.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr18.Name = "OptNbr18"
		Me.OptNbr18.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr18.TabIndex = 20
		Me.OptNbr18.TabStop = true
		Me.OptNbr18.Text = "RadioButton1"
		Me.OptNbr18.UseVisualStyleBackColor = true
		Me.OptNbr18.Visible = false
		'
		'OptNbr20
		'
		Me.OptNbr20.AutoSize = true
		Me.OptNbr20.Location = New System.Drawing.Point(20, 39)
		Me.OptNbr20.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr20.Name = "OptNbr20"
		Me.OptNbr20.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr20.TabIndex = 19
		Me.OptNbr20.TabStop = true
		Me.OptNbr20.Text = "RadioButton1"
		Me.OptNbr20.UseVisualStyleBackColor = true
		Me.OptNbr20.Visible = false
		'
		'OptNbr19
		'
		Me.OptNbr19.AutoSize = true
		Me.OptNbr19.Location = New System.Drawing.Point(21, 44)
		Me.OptNbr19.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr19.Name = "OptNbr19"
		Me.OptNbr19.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr19.TabIndex = 18
		Me.OptNbr19.TabStop = true
		Me.OptNbr19.Text = "RadioButton1"
		Me.OptNbr19.UseVisualStyleBackColor = true
		Me.OptNbr19.Visible = false
		'
		'OptNbr17
		'
		Me.OptNbr17.AutoSize = true
		Me.OptNbr17.Location = New System.Drawing.Point(35, 44)
		Me.OptNbr17.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr17.Name = "OptNbr17"
		Me.OptNbr17.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr17.TabIndex = 17
		Me.OptNbr17.TabStop = true
		Me.OptNbr17.Text = "RadioButton1"
		Me.OptNbr17.UseVisualStyleBackColor = true
		Me.OptNbr17.Visible = false
		'
		'OptNbr16
		'
		Me.OptNbr16.AutoSize = true
		Me.OptNbr16.Location = New System.Drawing.Point(31, 46)
		Me.OptNbr16.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr16.Name = "OptNbr16"
		Me.OptNbr16.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr16.TabIndex = 16
		Me.OptNbr16.TabStop = true
		Me.OptNbr16.Text = "RadioButton1"
		Me.OptNbr16.UseVisualStyleBackColor = true
		Me.OptNbr16.Visible = false
		'
		'OptNbr15
		'
		Me.OptNbr15.AutoSize = true
		Me.OptNbr15.Location = New System.Drawing.Point(24, 44)
		Me.OptNbr15.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr15.Name = "OptNbr15"
		Me.OptNbr15.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr15.TabIndex = 15
		Me.OptNbr15.TabStop = true
		Me.OptNbr15.Text = "RadioButton1"
		Me.OptNbr15.UseVisualStyleBackColor = true
		Me.OptNbr15.Visible = false
		'
		'OptNbr14
		'
		Me.OptNbr14.AutoSize = true
		Me.OptNbr14.Location = New System.Drawing.Point(27, 46)
		Me.OptNbr14.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr14.Name = "OptNbr14"
		Me.OptNbr14.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr14.TabIndex = 14
		Me.OptNbr14.TabStop = true
		Me.OptNbr14.Text = "RadioButton1"
		Me.OptNbr14.UseVisualStyleBackColor = true
		Me.OptNbr14.Visible = false
		'
		'OptNbr13
		'
		Me.OptNbr13.AutoSize = true
		Me.OptNbr13.Location = New System.Drawing.Point(40, 52)
		Me.OptNbr13.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr13.Name = "OptNbr13"
		Me.OptNbr13.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr13.TabIndex = 13
		Me.OptNbr13.TabStop = true
		Me.OptNbr13.Text = "RadioButton1"
		Me.OptNbr13.UseVisualStyleBackColor = true
		Me.OptNbr13.Visible = false
		'
		'OptNbr12
		'
		Me.OptNbr12.AutoSize = true
		Me.OptNbr12.Location = New System.Drawing.Point(31, 46)
		Me.OptNbr12.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr12.Name = "OptNbr12"
		Me.OptNbr12.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr12.TabIndex = 12
		Me.OptNbr12.TabStop = true
		Me.OptNbr12.Text = "RadioButton1"
		Me.OptNbr12.UseVisualStyleBackColor = true
		Me.OptNbr12.Visible = false
		'
		'OptNbr11
		'
		Me.OptNbr11.AutoSize = true
		Me.OptNbr11.Location = New System.Drawing.Point(26, 44)
		Me.OptNbr11.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr11.Name = "OptNbr11"
		Me.OptNbr11.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr11.TabIndex = 11
		Me.OptNbr11.TabStop = true
		Me.OptNbr11.Text = "RadioButton1"
		Me.OptNbr11.UseVisualStyleBackColor = true
		Me.OptNbr11.Visible = false
		'
		'OptNbr10
		'
		Me.OptNbr10.AutoSize = true
		Me.OptNbr10.Location = New System.Drawing.Point(35, 46)
		Me.OptNbr10.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr10.Name = "OptNbr10"
		Me.OptNbr10.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr10.TabIndex = 10
		Me.OptNbr10.TabStop = true
		Me.OptNbr10.Text = "RadioButton1"
		Me.OptNbr10.UseVisualStyleBackColor = true
		Me.OptNbr10.Visible = false
		'
		'OptNbr7
		'
		Me.OptNbr7.AutoSize = true
		Me.OptNbr7.Location = New System.Drawing.Point(91, 92)
		Me.OptNbr7.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr7.Name = "OptNbr7"
		Me.OptNbr7.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr7.TabIndex = 7
		Me.OptNbr7.TabStop = true
		Me.OptNbr7.Text = "RadioButton1"
		Me.OptNbr7.UseVisualStyleBackColor = true
		Me.OptNbr7.Visible = false
		'
		'OptKind3
		'
		Me.OptKind3.AutoSize = true
		Me.OptKind3.Location = New System.Drawing.Point(-6, 30)
		Me.OptKind3.Margin = New System.Windows.Forms.Padding(0)
		Me.OptKind3.Name = "OptKind3"
		Me.OptKind3.Size = New System.Drawing.Size(89, 16)
		Me.OptKind3.TabIndex = 3
		Me.OptKind3.TabStop = true
		Me.OptKind3.Text = "RadioButton1"
		Me.OptKind3.UseVisualStyleBackColor = true
		Me.OptKind3.Visible = false
		'
		'OptNbr9
		'
		Me.OptNbr9.AutoSize = true
		Me.OptNbr9.Location = New System.Drawing.Point(47, 47)
		Me.OptNbr9.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr9.Name = "OptNbr9"
		Me.OptNbr9.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr9.TabIndex = 9
		Me.OptNbr9.TabStop = true
		Me.OptNbr9.Text = "RadioButton1"
		Me.OptNbr9.UseVisualStyleBackColor = true
		Me.OptNbr9.Visible = false
		'
		'OptNbr8
		'
		Me.OptNbr8.AutoSize = true
		Me.OptNbr8.Location = New System.Drawing.Point(43, 46)
		Me.OptNbr8.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr8.Name = "OptNbr8"
		Me.OptNbr8.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr8.TabIndex = 8
		Me.OptNbr8.TabStop = true
		Me.OptNbr8.Text = "RadioButton1"
		Me.OptNbr8.UseVisualStyleBackColor = true
		Me.OptNbr8.Visible = false
		'
		'Optkind4
		'
		Me.Optkind4.AutoSize = true
		Me.Optkind4.Location = New System.Drawing.Point(-6, 31)
		Me.Optkind4.Margin = New System.Windows.Forms.Padding(0)
		Me.Optkind4.Name = "Optkind4"
		Me.Optkind4.Size = New System.Drawing.Size(89, 16)
		Me.Optkind4.TabIndex = 4
		Me.Optkind4.TabStop = true
		Me.Optkind4.Text = "RadioButton1"
		Me.Optkind4.UseVisualStyleBackColor = true
		Me.Optkind4.Visible = false
		'
		'OptKind2
		'
		Me.OptKind2.AutoSize = true
		Me.OptKind2.Location = New System.Drawing.Point(-6, 31)
		Me.OptKind2.Margin = New System.Windows.Forms.Padding(0)
		Me.OptKind2.Name = "OptKind2"
		Me.OptKind2.Size = New System.Drawing.Size(89, 16)
		Me.OptKind2.TabIndex = 2
		Me.OptKind2.TabStop = true
		Me.OptKind2.Text = "RadioButton1"
		Me.OptKind2.UseVisualStyleBackColor = true
		Me.OptKind2.Visible = false
		'
		'OptKind0
		'
		Me.OptKind0.AutoSize = true
		Me.OptKind0.Location = New System.Drawing.Point(15, 9)
		Me.OptKind0.Margin = New System.Windows.Forms.Padding(0)
		Me.OptKind0.Name = "OptKind0"
		Me.OptKind0.Size = New System.Drawing.Size(69, 16)
		Me.OptKind0.TabIndex = 0
		Me.OptKind0.TabStop = true
		Me.OptKind0.Text = "OptKind0"
		Me.OptKind0.UseVisualStyleBackColor = true
		Me.OptKind0.Visible = false
		'
		'OptNbr6
		'
		Me.OptNbr6.AutoSize = true
		Me.OptNbr6.Location = New System.Drawing.Point(83, 84)
		Me.OptNbr6.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr6.Name = "OptNbr6"
		Me.OptNbr6.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr6.TabIndex = 6
		Me.OptNbr6.TabStop = true
		Me.OptNbr6.Text = "RadioButton1"
		Me.OptNbr6.UseVisualStyleBackColor = true
		Me.OptNbr6.Visible = false
		'
		'PicOrderA
		'
		Me.PicOrderA.Image = Global.PELNEREX.My.Resources.Resources.ordersign
		Me.PicOrderA.Location = New System.Drawing.Point(424, 493)
		Me.PicOrderA.Name = "PicOrderA"
		Me.PicOrderA.Size = New System.Drawing.Size(50, 49)
		Me.PicOrderA.TabIndex = 17673
		Me.PicOrderA.TabStop = false
		Me.PicOrderA.Visible = false
		'
		'PicLogoA
		'
		Me.PicLogoA.Image = Global.PELNEREX.My.Resources.Resources.CompanyLogo
		Me.PicLogoA.Location = New System.Drawing.Point(384, 499)
		Me.PicLogoA.Name = "PicLogoA"
		Me.PicLogoA.Size = New System.Drawing.Size(37, 42)
		Me.PicLogoA.TabIndex = 17671
		Me.PicLogoA.TabStop = false
		Me.PicLogoA.Visible = false
		'
		'PicShow15
		'
		Me.PicShow15.Image = Global.PELNEREX.My.Resources.Resources._16361_60100
		Me.PicShow15.Location = New System.Drawing.Point(363, 450)
		Me.PicShow15.Name = "PicShow15"
		Me.PicShow15.Size = New System.Drawing.Size(30, 22)
		Me.PicShow15.TabIndex = 17670
		Me.PicShow15.TabStop = false
		Me.PicShow15.Visible = false
		'
		'PicShow14
		'
		Me.PicShow14.Image = Global.PELNEREX.My.Resources.Resources._30610_15G01
		Me.PicShow14.Location = New System.Drawing.Point(360, 421)
		Me.PicShow14.Name = "PicShow14"
		Me.PicShow14.Size = New System.Drawing.Size(29, 21)
		Me.PicShow14.TabIndex = 17669
		Me.PicShow14.TabStop = false
		Me.PicShow14.Visible = false
		'
		'PicShow13
		'
		Me.PicShow13.Image = Global.PELNEREX.My.Resources.Resources._1037D60N_28R
		Me.PicShow13.Location = New System.Drawing.Point(357, 393)
		Me.PicShow13.Name = "PicShow13"
		Me.PicShow13.Size = New System.Drawing.Size(28, 23)
		Me.PicShow13.TabIndex = 17668
		Me.PicShow13.TabStop = false
		Me.PicShow13.Visible = false
		'
		'PicShow12
		'
		Me.PicShow12.Image = Global.PELNEREX.My.Resources.Resources._1037D60N_24R
		Me.PicShow12.Location = New System.Drawing.Point(325, 464)
		Me.PicShow12.Name = "PicShow12"
		Me.PicShow12.Size = New System.Drawing.Size(34, 23)
		Me.PicShow12.TabIndex = 17667
		Me.PicShow12.TabStop = false
		Me.PicShow12.Visible = false
		'
		'PicShow11
		'
		Me.PicShow11.Image = Global.PELNEREX.My.Resources.Resources._0406_10OR
		Me.PicShow11.Location = New System.Drawing.Point(323, 439)
		Me.PicShow11.Name = "PicShow11"
		Me.PicShow11.Size = New System.Drawing.Size(33, 19)
		Me.PicShow11.TabIndex = 17666
		Me.PicShow11.TabStop = false
		Me.PicShow11.Visible = false
		'
		'PicShow10
		'
		Me.PicShow10.Image = Global.PELNEREX.My.Resources.Resources._0406_10NG
		Me.PicShow10.Location = New System.Drawing.Point(321, 411)
		Me.PicShow10.Name = "PicShow10"
		Me.PicShow10.Size = New System.Drawing.Size(30, 20)
		Me.PicShow10.TabIndex = 17665
		Me.PicShow10.TabStop = false
		Me.PicShow10.Visible = false
		'
		'PicShow9
		'
		Me.PicShow9.Image = Global.PELNEREX.My.Resources.Resources._099510S
		Me.PicShow9.Location = New System.Drawing.Point(321, 385)
		Me.PicShow9.Name = "PicShow9"
		Me.PicShow9.Size = New System.Drawing.Size(28, 20)
		Me.PicShow9.TabIndex = 17664
		Me.PicShow9.TabStop = false
		Me.PicShow9.Visible = false
		'
		'PicShow8
		'
		Me.PicShow8.Image = Global.PELNEREX.My.Resources.Resources._099510B
		Me.PicShow8.Location = New System.Drawing.Point(321, 353)
		Me.PicShow8.Name = "PicShow8"
		Me.PicShow8.Size = New System.Drawing.Size(27, 27)
		Me.PicShow8.TabIndex = 17663
		Me.PicShow8.TabStop = false
		Me.PicShow8.Visible = false
		'
		'OptNbr3
		'
		Me.OptNbr3.AutoSize = true
		Me.OptNbr3.Location = New System.Drawing.Point(59, 60)
		Me.OptNbr3.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr3.Name = "OptNbr3"
		Me.OptNbr3.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr3.TabIndex = 3
		Me.OptNbr3.TabStop = true
		Me.OptNbr3.Text = "RadioButton1"
		Me.OptNbr3.UseVisualStyleBackColor = true
		Me.OptNbr3.Visible = false
		'
		'OptNbr2
		'
		Me.OptNbr2.AutoSize = true
		Me.OptNbr2.Location = New System.Drawing.Point(51, 52)
		Me.OptNbr2.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr2.Name = "OptNbr2"
		Me.OptNbr2.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr2.TabIndex = 2
		Me.OptNbr2.TabStop = true
		Me.OptNbr2.Text = "RadioButton1"
		Me.OptNbr2.UseVisualStyleBackColor = true
		Me.OptNbr2.Visible = false
		'
		'PicShow7
		'
		Me.PicShow7.Image = Global.PELNEREX.My.Resources.Resources._220901AC
		Me.PicShow7.Location = New System.Drawing.Point(281, 477)
		Me.PicShow7.Name = "PicShow7"
		Me.PicShow7.Size = New System.Drawing.Size(37, 20)
		Me.PicShow7.TabIndex = 17662
		Me.PicShow7.TabStop = false
		Me.PicShow7.Visible = false
		'
		'PicShow6
		'
		Me.PicShow6.Image = Global.PELNEREX.My.Resources.Resources._999257PN
		Me.PicShow6.Location = New System.Drawing.Point(282, 452)
		Me.PicShow6.Name = "PicShow6"
		Me.PicShow6.Size = New System.Drawing.Size(35, 23)
		Me.PicShow6.TabIndex = 17661
		Me.PicShow6.TabStop = false
		Me.PicShow6.Visible = false
		'
		'PicShow4
		'
		Me.PicShow4.Image = Global.PELNEREX.My.Resources.Resources._07_0331_UV1_0101
		Me.PicShow4.Location = New System.Drawing.Point(281, 402)
		Me.PicShow4.Name = "PicShow4"
		Me.PicShow4.Size = New System.Drawing.Size(31, 21)
		Me.PicShow4.TabIndex = 17659
		Me.PicShow4.TabStop = false
		Me.PicShow4.Visible = false
		'
		'PicShow3
		'
		Me.PicShow3.Image = Global.PELNEREX.My.Resources.Resources._07_0331_MC1_SF
		Me.PicShow3.Location = New System.Drawing.Point(282, 376)
		Me.PicShow3.Name = "PicShow3"
		Me.PicShow3.Size = New System.Drawing.Size(29, 21)
		Me.PicShow3.TabIndex = 17658
		Me.PicShow3.TabStop = false
		Me.PicShow3.Visible = false
		'
		'PicShow2
		'
		Me.PicShow2.Image = Global.PELNEREX.My.Resources.Resources._07_0331_MC1_QF
		Me.PicShow2.Location = New System.Drawing.Point(281, 349)
		Me.PicShow2.Name = "PicShow2"
		Me.PicShow2.Size = New System.Drawing.Size(30, 22)
		Me.PicShow2.TabIndex = 17657
		Me.PicShow2.TabStop = false
		Me.PicShow2.Visible = false
		'
		'PicShow1
		'
		Me.PicShow1.Image = Global.PELNEREX.My.Resources.Resources._07_0331_G1_0101
		Me.PicShow1.Location = New System.Drawing.Point(263, 321)
		Me.PicShow1.Name = "PicShow1"
		Me.PicShow1.Size = New System.Drawing.Size(28, 26)
		Me.PicShow1.TabIndex = 17656
		Me.PicShow1.TabStop = false
		Me.PicShow1.Visible = false
		'
		'PanelBar2
		'
		Me.PanelBar2.Controls.Add(Me.LabelBar2)
		Me.PanelBar2.Controls.Add(Me.ProgressBar2)
		Me.PanelBar2.Location = New System.Drawing.Point(151, 189)
		Me.PanelBar2.Name = "PanelBar2"
		Me.PanelBar2.Size = New System.Drawing.Size(71, 66)
		Me.PanelBar2.TabIndex = 17655
		Me.PanelBar2.Visible = false
		'
		'LabelBar2
		'
		Me.LabelBar2.AutoSize = true
		Me.LabelBar2.Location = New System.Drawing.Point(10, 35)
		Me.LabelBar2.Name = "LabelBar2"
		Me.LabelBar2.Size = New System.Drawing.Size(54, 12)
		Me.LabelBar2.TabIndex = 1
		Me.LabelBar2.Text = "LabelBar2"
		Me.LabelBar2.Visible = false
		'
		'ProgressBar2
		'
		Me.ProgressBar2.Location = New System.Drawing.Point(9, 15)
		Me.ProgressBar2.Name = "ProgressBar2"
		Me.ProgressBar2.Size = New System.Drawing.Size(56, 9)
		Me.ProgressBar2.TabIndex = 0
		Me.ProgressBar2.Visible = false
		'
		'OptNbr4
		'
		Me.OptNbr4.AutoSize = true
		Me.OptNbr4.Location = New System.Drawing.Point(67, 68)
		Me.OptNbr4.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr4.Name = "OptNbr4"
		Me.OptNbr4.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr4.TabIndex = 4
		Me.OptNbr4.TabStop = true
		Me.OptNbr4.Text = "RadioButton1"
		Me.OptNbr4.UseVisualStyleBackColor = true
		Me.OptNbr4.Visible = false
		'
		'PicShow5
		'
		Me.PicShow5.Image = Global.PELNEREX.My.Resources.Resources._999257GY
		Me.PicShow5.Location = New System.Drawing.Point(282, 427)
		Me.PicShow5.Name = "PicShow5"
		Me.PicShow5.Size = New System.Drawing.Size(33, 22)
		Me.PicShow5.TabIndex = 17660
		Me.PicShow5.TabStop = false
		Me.PicShow5.Visible = false
		'
		'OptNbr5
		'
		Me.OptNbr5.AutoSize = true
		Me.OptNbr5.Location = New System.Drawing.Point(75, 76)
		Me.OptNbr5.Margin = New System.Windows.Forms.Padding(0)
		Me.OptNbr5.Name = "OptNbr5"
		Me.OptNbr5.Size = New System.Drawing.Size(89, 16)
		Me.OptNbr5.TabIndex = 5
		Me.OptNbr5.TabStop = true
		Me.OptNbr5.Text = "RadioButton1"
		Me.OptNbr5.UseVisualStyleBackColor = true
		Me.OptNbr5.Visible = false
		'
		'Text723
		'
		Me.Text723.Location = New System.Drawing.Point(582, 568)
		Me.Text723.Margin = New System.Windows.Forms.Padding(0)
		Me.Text723.Name = "Text723"
		Me.Text723.Size = New System.Drawing.Size(58, 22)
		Me.Text723.TabIndex = 17539
		Me.Text723.Text = "TextBox1"
		Me.Text723.Visible = false
		'
		'Text722
		'
		Me.Text722.Location = New System.Drawing.Point(574, 560)
		Me.Text722.Margin = New System.Windows.Forms.Padding(0)
		Me.Text722.Name = "Text722"
		Me.Text722.Size = New System.Drawing.Size(58, 22)
		Me.Text722.TabIndex = 17538
		Me.Text722.Text = "TextBox1"
		Me.Text722.Visible = false
		'
		'Text721
		'
		Me.Text721.Location = New System.Drawing.Point(566, 552)
		Me.Text721.Margin = New System.Windows.Forms.Padding(0)
		Me.Text721.Name = "Text721"
		Me.Text721.Size = New System.Drawing.Size(58, 22)
		Me.Text721.TabIndex = 17537
		Me.Text721.Text = "TextBox1"
		Me.Text721.Visible = false
		'
		'DGd3
		'
		Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DGd3.Location = New System.Drawing.Point(103, 426)
		Me.DGd3.Name = "DGd3"
		Me.DGd3.RowTemplate.Height = 24
		Me.DGd3.Size = New System.Drawing.Size(45, 47)
		Me.DGd3.TabIndex = 17536
		'
		'Text821
		'
		Me.Text821.Location = New System.Drawing.Point(558, 544)
		Me.Text821.Margin = New System.Windows.Forms.Padding(0)
		Me.Text821.Name = "Text821"
		Me.Text821.Size = New System.Drawing.Size(58, 22)
		Me.Text821.TabIndex = 17535
		Me.Text821.Text = "TextBox1"
		Me.Text821.Visible = false
		'
		'Text820
		'
		Me.Text820.Location = New System.Drawing.Point(550, 536)
		Me.Text820.Margin = New System.Windows.Forms.Padding(0)
		Me.Text820.Name = "Text820"
		Me.Text820.Size = New System.Drawing.Size(58, 22)
		Me.Text820.TabIndex = 17534
		Me.Text820.Text = "TextBox1"
		Me.Text820.Visible = false
		'
		'Text819
		'
		Me.Text819.Location = New System.Drawing.Point(542, 528)
		Me.Text819.Margin = New System.Windows.Forms.Padding(0)
		Me.Text819.Name = "Text819"
		Me.Text819.Size = New System.Drawing.Size(58, 22)
		Me.Text819.TabIndex = 17533
		Me.Text819.Text = "TextBox1"
		Me.Text819.Visible = false
		'
		'Text818
		'
		Me.Text818.Location = New System.Drawing.Point(534, 520)
		Me.Text818.Margin = New System.Windows.Forms.Padding(0)
		Me.Text818.Name = "Text818"
		Me.Text818.Size = New System.Drawing.Size(58, 22)
		Me.Text818.TabIndex = 17532
		Me.Text818.Text = "TextBox1"
		Me.Text818.Visible = false
		'
		'Text817
		'
		Me.Text817.Location = New System.Drawing.Point(526, 512)
		Me.Text817.Margin = New System.Windows.Forms.Padding(0)
		Me.Text817.Name = "Text817"
		Me.Text817.Size = New System.Drawing.Size(58, 22)
		Me.Text817.TabIndex = 17531
		Me.Text817.Text = "TextBox1"
		Me.Text817.Visible = false
		'
		'Text816
		'
		Me.Text816.Location = New System.Drawing.Point(518, 504)
		Me.Text816.Margin = New System.Windows.Forms.Padding(0)
		Me.Text816.Name = "Text816"
		Me.Text816.Size = New System.Drawing.Size(58, 22)
		Me.Text816.TabIndex = 17530
		Me.Text816.Text = "TextBox1"
		Me.Text816.Visible = false
		'
		'Text815
		'
		Me.Text815.Location = New System.Drawing.Point(510, 496)
		Me.Text815.Margin = New System.Windows.Forms.Padding(0)
		Me.Text815.Name = "Text815"
		Me.Text815.Size = New System.Drawing.Size(58, 22)
		Me.Text815.TabIndex = 17529
		Me.Text815.Text = "TextBox1"
		Me.Text815.Visible = false
		'
		'Text814
		'
		Me.Text814.Location = New System.Drawing.Point(502, 488)
		Me.Text814.Margin = New System.Windows.Forms.Padding(0)
		Me.Text814.Name = "Text814"
		Me.Text814.Size = New System.Drawing.Size(58, 22)
		Me.Text814.TabIndex = 17528
		Me.Text814.Text = "TextBox1"
		Me.Text814.Visible = false
		'
		'Text813
		'
		Me.Text813.Location = New System.Drawing.Point(494, 480)
		Me.Text813.Margin = New System.Windows.Forms.Padding(0)
		Me.Text813.Name = "Text813"
		Me.Text813.Size = New System.Drawing.Size(58, 22)
		Me.Text813.TabIndex = 17527
		Me.Text813.Text = "TextBox1"
		Me.Text813.Visible = false
		'
		'Text611
		'
		Me.Text611.Location = New System.Drawing.Point(486, 472)
		Me.Text611.Margin = New System.Windows.Forms.Padding(0)
		Me.Text611.Name = "Text611"
		Me.Text611.Size = New System.Drawing.Size(58, 22)
		Me.Text611.TabIndex = 17526
		Me.Text611.Text = "TextBox1"
		Me.Text611.Visible = false
		'
		'Text812
		'
		Me.Text812.Location = New System.Drawing.Point(478, 464)
		Me.Text812.Margin = New System.Windows.Forms.Padding(0)
		Me.Text812.Name = "Text812"
		Me.Text812.Size = New System.Drawing.Size(58, 22)
		Me.Text812.TabIndex = 17525
		Me.Text812.Text = "TextBox1"
		Me.Text812.Visible = false
		'
		'Text811
		'
		Me.Text811.Location = New System.Drawing.Point(470, 456)
		Me.Text811.Margin = New System.Windows.Forms.Padding(0)
		Me.Text811.Name = "Text811"
		Me.Text811.Size = New System.Drawing.Size(58, 22)
		Me.Text811.TabIndex = 17524
		Me.Text811.Text = "TextBox1"
		Me.Text811.Visible = false
		'
		'Text810
		'
		Me.Text810.Location = New System.Drawing.Point(462, 448)
		Me.Text810.Margin = New System.Windows.Forms.Padding(0)
		Me.Text810.Name = "Text810"
		Me.Text810.Size = New System.Drawing.Size(58, 22)
		Me.Text810.TabIndex = 17523
		Me.Text810.Text = "TextBox1"
		Me.Text810.Visible = false
		'
		'Text89
		'
		Me.Text89.Location = New System.Drawing.Point(454, 440)
		Me.Text89.Margin = New System.Windows.Forms.Padding(0)
		Me.Text89.Name = "Text89"
		Me.Text89.Size = New System.Drawing.Size(58, 22)
		Me.Text89.TabIndex = 17522
		Me.Text89.Text = "TextBox1"
		Me.Text89.Visible = false
		'
		'Text88
		'
		Me.Text88.Location = New System.Drawing.Point(446, 432)
		Me.Text88.Margin = New System.Windows.Forms.Padding(0)
		Me.Text88.Name = "Text88"
		Me.Text88.Size = New System.Drawing.Size(58, 22)
		Me.Text88.TabIndex = 17521
		Me.Text88.Text = "TextBox1"
		Me.Text88.Visible = false
		'
		'Text87
		'
		Me.Text87.Location = New System.Drawing.Point(438, 424)
		Me.Text87.Margin = New System.Windows.Forms.Padding(0)
		Me.Text87.Name = "Text87"
		Me.Text87.Size = New System.Drawing.Size(58, 22)
		Me.Text87.TabIndex = 17520
		Me.Text87.Text = "TextBox1"
		Me.Text87.Visible = false
		'
		'Text86
		'
		Me.Text86.Location = New System.Drawing.Point(430, 416)
		Me.Text86.Margin = New System.Windows.Forms.Padding(0)
		Me.Text86.Name = "Text86"
		Me.Text86.Size = New System.Drawing.Size(58, 22)
		Me.Text86.TabIndex = 17519
		Me.Text86.Text = "TextBox1"
		Me.Text86.Visible = false
		'
		'Pic1
		'
		Me.Pic1.Location = New System.Drawing.Point(5, 122)
		Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
		Me.Pic1.Name = "Pic1"
		Me.Pic1.Size = New System.Drawing.Size(47, 43)
		Me.Pic1.TabIndex = 17518
		Me.Pic1.TabStop = false
		Me.Pic1.Visible = false
		'
		'CmdChoose2
		'
		Me.CmdChoose2.Location = New System.Drawing.Point(353, 344)
		Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
		Me.CmdChoose2.Name = "CmdChoose2"
		Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
		Me.CmdChoose2.TabIndex = 17517
		Me.CmdChoose2.Text = "Button1"
		Me.CmdChoose2.UseVisualStyleBackColor = true
		Me.CmdChoose2.Visible = false
		'
		'CmdChoose1
		'
		Me.CmdChoose1.Location = New System.Drawing.Point(345, 336)
		Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
		Me.CmdChoose1.Name = "CmdChoose1"
		Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
		Me.CmdChoose1.TabIndex = 17516
		Me.CmdChoose1.Text = "Button1"
		Me.CmdChoose1.UseVisualStyleBackColor = true
		Me.CmdChoose1.Visible = false
		'
		'CmdChoose0
		'
		Me.CmdChoose0.Location = New System.Drawing.Point(303, 209)
		Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
		Me.CmdChoose0.Name = "CmdChoose0"
		Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
		Me.CmdChoose0.TabIndex = 17515
		Me.CmdChoose0.Text = "CmdChoose0"
		Me.CmdChoose0.UseVisualStyleBackColor = true
		Me.CmdChoose0.Visible = false
		'
		'Text620
		'
		Me.Text620.Location = New System.Drawing.Point(422, 408)
		Me.Text620.Margin = New System.Windows.Forms.Padding(0)
		Me.Text620.Name = "Text620"
		Me.Text620.Size = New System.Drawing.Size(58, 22)
		Me.Text620.TabIndex = 17514
		Me.Text620.Text = "TextBox1"
		Me.Text620.Visible = false
		'
		'Text619
		'
		Me.Text619.Location = New System.Drawing.Point(414, 400)
		Me.Text619.Margin = New System.Windows.Forms.Padding(0)
		Me.Text619.Name = "Text619"
		Me.Text619.Size = New System.Drawing.Size(58, 22)
		Me.Text619.TabIndex = 17513
		Me.Text619.Text = "TextBox1"
		Me.Text619.Visible = false
		'
		'Text618
		'
		Me.Text618.Location = New System.Drawing.Point(406, 392)
		Me.Text618.Margin = New System.Windows.Forms.Padding(0)
		Me.Text618.Name = "Text618"
		Me.Text618.Size = New System.Drawing.Size(58, 22)
		Me.Text618.TabIndex = 17512
		Me.Text618.Text = "TextBox1"
		Me.Text618.Visible = false
		'
		'Text617
		'
		Me.Text617.Location = New System.Drawing.Point(398, 384)
		Me.Text617.Margin = New System.Windows.Forms.Padding(0)
		Me.Text617.Name = "Text617"
		Me.Text617.Size = New System.Drawing.Size(58, 22)
		Me.Text617.TabIndex = 17511
		Me.Text617.Text = "TextBox1"
		Me.Text617.Visible = false
		'
		'Text616
		'
		Me.Text616.Location = New System.Drawing.Point(390, 376)
		Me.Text616.Margin = New System.Windows.Forms.Padding(0)
		Me.Text616.Name = "Text616"
		Me.Text616.Size = New System.Drawing.Size(58, 22)
		Me.Text616.TabIndex = 17510
		Me.Text616.Text = "TextBox1"
		Me.Text616.Visible = false
		'
		'Text615
		'
		Me.Text615.Location = New System.Drawing.Point(382, 368)
		Me.Text615.Margin = New System.Windows.Forms.Padding(0)
		Me.Text615.Name = "Text615"
		Me.Text615.Size = New System.Drawing.Size(58, 22)
		Me.Text615.TabIndex = 17509
		Me.Text615.Text = "TextBox1"
		Me.Text615.Visible = false
		'
		'Text614
		'
		Me.Text614.Location = New System.Drawing.Point(374, 360)
		Me.Text614.Margin = New System.Windows.Forms.Padding(0)
		Me.Text614.Name = "Text614"
		Me.Text614.Size = New System.Drawing.Size(58, 22)
		Me.Text614.TabIndex = 17508
		Me.Text614.Text = "TextBox1"
		Me.Text614.Visible = false
		'
		'Text613
		'
		Me.Text613.Location = New System.Drawing.Point(366, 352)
		Me.Text613.Margin = New System.Windows.Forms.Padding(0)
		Me.Text613.Name = "Text613"
		Me.Text613.Size = New System.Drawing.Size(58, 22)
		Me.Text613.TabIndex = 17507
		Me.Text613.Text = "TextBox1"
		Me.Text613.Visible = false
		'
		'Text612
		'
		Me.Text612.Location = New System.Drawing.Point(358, 344)
		Me.Text612.Margin = New System.Windows.Forms.Padding(0)
		Me.Text612.Name = "Text612"
		Me.Text612.Size = New System.Drawing.Size(58, 22)
		Me.Text612.TabIndex = 17506
		Me.Text612.Text = "TextBox1"
		Me.Text612.Visible = false
		'
		'FramKind
		'
		Me.FramKind.Controls.Add(Me.Optkind4)
		Me.FramKind.Controls.Add(Me.OptKind3)
		Me.FramKind.Controls.Add(Me.OptKind2)
		Me.FramKind.Controls.Add(Me.OptKind1)
		Me.FramKind.Controls.Add(Me.OptKind0)
		Me.FramKind.Location = New System.Drawing.Point(511, -23)
		Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
		Me.FramKind.Name = "FramKind"
		Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
		Me.FramKind.Size = New System.Drawing.Size(89, 58)
		Me.FramKind.TabIndex = 17224
		Me.FramKind.TabStop = false
		Me.FramKind.Text = "FramKind"
		Me.FramKind.Visible = false
		'
		'TxtNbr5
		'
		Me.TxtNbr5.Location = New System.Drawing.Point(45, 31)
		Me.TxtNbr5.Name = "TxtNbr5"
		Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr5.TabIndex = 17223
		Me.TxtNbr5.Text = "TextBox1"
		Me.TxtNbr5.Visible = false
		'
		'TxtNbr4
		'
		Me.TxtNbr4.Location = New System.Drawing.Point(37, 23)
		Me.TxtNbr4.Name = "TxtNbr4"
		Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr4.TabIndex = 17222
		Me.TxtNbr4.Text = "TextBox1"
		Me.TxtNbr4.Visible = false
		'
		'TextB611
		'
		Me.TextB611.Location = New System.Drawing.Point(350, 336)
		Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
		Me.TextB611.Name = "TextB611"
		Me.TextB611.Size = New System.Drawing.Size(58, 22)
		Me.TextB611.TabIndex = 17505
		Me.TextB611.Text = "TextBox1"
		Me.TextB611.Visible = false
		'
		'TxtNbr3
		'
		Me.TxtNbr3.Location = New System.Drawing.Point(29, 15)
		Me.TxtNbr3.Name = "TxtNbr3"
		Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr3.TabIndex = 17221
		Me.TxtNbr3.Text = "TextBox1"
		Me.TxtNbr3.Visible = false
		'
		'TxtNbr2
		'
		Me.TxtNbr2.Location = New System.Drawing.Point(21, 7)
		Me.TxtNbr2.Name = "TxtNbr2"
		Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr2.TabIndex = 17220
		Me.TxtNbr2.Text = "TextBox1"
		Me.TxtNbr2.Visible = false
		'
		'TxtNbr1
		'
		Me.TxtNbr1.Location = New System.Drawing.Point(13, -1)
		Me.TxtNbr1.Name = "TxtNbr1"
		Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr1.TabIndex = 17219
		Me.TxtNbr1.Text = "TextBox1"
		Me.TxtNbr1.Visible = false
		'
		'Cmd120
		'
		Me.Cmd120.Location = New System.Drawing.Point(566, 556)
		Me.Cmd120.Name = "Cmd120"
		Me.Cmd120.Size = New System.Drawing.Size(59, 18)
		Me.Cmd120.TabIndex = 17218
		Me.Cmd120.Text = "Button1"
		Me.Cmd120.UseVisualStyleBackColor = true
		Me.Cmd120.Visible = false
		'
		'Cmd119
		'
		Me.Cmd119.Location = New System.Drawing.Point(558, 548)
		Me.Cmd119.Name = "Cmd119"
		Me.Cmd119.Size = New System.Drawing.Size(59, 18)
		Me.Cmd119.TabIndex = 17217
		Me.Cmd119.Text = "Button1"
		Me.Cmd119.UseVisualStyleBackColor = true
		Me.Cmd119.Visible = false
		'
		'Cmd118
		'
		Me.Cmd118.Location = New System.Drawing.Point(550, 540)
		Me.Cmd118.Name = "Cmd118"
		Me.Cmd118.Size = New System.Drawing.Size(59, 18)
		Me.Cmd118.TabIndex = 17216
		Me.Cmd118.Text = "Button1"
		Me.Cmd118.UseVisualStyleBackColor = true
		Me.Cmd118.Visible = false
		'
		'Cmd117
		'
		Me.Cmd117.Location = New System.Drawing.Point(542, 532)
		Me.Cmd117.Name = "Cmd117"
		Me.Cmd117.Size = New System.Drawing.Size(59, 18)
		Me.Cmd117.TabIndex = 17215
		Me.Cmd117.Text = "Button1"
		Me.Cmd117.UseVisualStyleBackColor = true
		Me.Cmd117.Visible = false
		'
		'Cmd116
		'
		Me.Cmd116.Location = New System.Drawing.Point(534, 524)
		Me.Cmd116.Name = "Cmd116"
		Me.Cmd116.Size = New System.Drawing.Size(59, 18)
		Me.Cmd116.TabIndex = 17214
		Me.Cmd116.Text = "Button1"
		Me.Cmd116.UseVisualStyleBackColor = true
		Me.Cmd116.Visible = false
		'
		'Cmd115
		'
		Me.Cmd115.Location = New System.Drawing.Point(526, 516)
		Me.Cmd115.Name = "Cmd115"
		Me.Cmd115.Size = New System.Drawing.Size(59, 18)
		Me.Cmd115.TabIndex = 17213
		Me.Cmd115.Text = "Button1"
		Me.Cmd115.UseVisualStyleBackColor = true
		Me.Cmd115.Visible = false
		'
		'Cmd114
		'
		Me.Cmd114.Location = New System.Drawing.Point(518, 508)
		Me.Cmd114.Name = "Cmd114"
		Me.Cmd114.Size = New System.Drawing.Size(59, 18)
		Me.Cmd114.TabIndex = 17212
		Me.Cmd114.Text = "Button1"
		Me.Cmd114.UseVisualStyleBackColor = true
		Me.Cmd114.Visible = false
		'
		'Cmd113
		'
		Me.Cmd113.Location = New System.Drawing.Point(510, 500)
		Me.Cmd113.Name = "Cmd113"
		Me.Cmd113.Size = New System.Drawing.Size(59, 18)
		Me.Cmd113.TabIndex = 17211
		Me.Cmd113.Text = "Button1"
		Me.Cmd113.UseVisualStyleBackColor = true
		Me.Cmd113.Visible = false
		'
		'Cmd112
		'
		Me.Cmd112.Location = New System.Drawing.Point(502, 492)
		Me.Cmd112.Name = "Cmd112"
		Me.Cmd112.Size = New System.Drawing.Size(59, 18)
		Me.Cmd112.TabIndex = 17210
		Me.Cmd112.Text = "Button1"
		Me.Cmd112.UseVisualStyleBackColor = true
		Me.Cmd112.Visible = false
		'
		'Cmd111
		'
		Me.Cmd111.Location = New System.Drawing.Point(494, 484)
		Me.Cmd111.Name = "Cmd111"
		Me.Cmd111.Size = New System.Drawing.Size(59, 18)
		Me.Cmd111.TabIndex = 17209
		Me.Cmd111.Text = "Button1"
		Me.Cmd111.UseVisualStyleBackColor = true
		Me.Cmd111.Visible = false
		'
		'Cmd110
		'
		Me.Cmd110.Location = New System.Drawing.Point(486, 476)
		Me.Cmd110.Name = "Cmd110"
		Me.Cmd110.Size = New System.Drawing.Size(59, 18)
		Me.Cmd110.TabIndex = 17208
		Me.Cmd110.Text = "Button1"
		Me.Cmd110.UseVisualStyleBackColor = true
		Me.Cmd110.Visible = false
		'
		'Cmd19
		'
		Me.Cmd19.Location = New System.Drawing.Point(478, 468)
		Me.Cmd19.Name = "Cmd19"
		Me.Cmd19.Size = New System.Drawing.Size(59, 18)
		Me.Cmd19.TabIndex = 17207
		Me.Cmd19.Text = "Button1"
		Me.Cmd19.UseVisualStyleBackColor = true
		Me.Cmd19.Visible = false
		'
		'Cmd18
		'
		Me.Cmd18.Location = New System.Drawing.Point(470, 460)
		Me.Cmd18.Name = "Cmd18"
		Me.Cmd18.Size = New System.Drawing.Size(59, 18)
		Me.Cmd18.TabIndex = 17206
		Me.Cmd18.Text = "Button1"
		Me.Cmd18.UseVisualStyleBackColor = true
		Me.Cmd18.Visible = false
		'
		'Cmd17
		'
		Me.Cmd17.Location = New System.Drawing.Point(462, 452)
		Me.Cmd17.Name = "Cmd17"
		Me.Cmd17.Size = New System.Drawing.Size(59, 18)
		Me.Cmd17.TabIndex = 17205
		Me.Cmd17.Text = "Button1"
		Me.Cmd17.UseVisualStyleBackColor = true
		Me.Cmd17.Visible = false
		'
		'Cmd16
		'
		Me.Cmd16.Location = New System.Drawing.Point(454, 444)
		Me.Cmd16.Name = "Cmd16"
		Me.Cmd16.Size = New System.Drawing.Size(59, 18)
		Me.Cmd16.TabIndex = 17204
		Me.Cmd16.Text = "Button1"
		Me.Cmd16.UseVisualStyleBackColor = true
		Me.Cmd16.Visible = false
		'
		'Cmd15
		'
		Me.Cmd15.Location = New System.Drawing.Point(446, 436)
		Me.Cmd15.Name = "Cmd15"
		Me.Cmd15.Size = New System.Drawing.Size(59, 18)
		Me.Cmd15.TabIndex = 17203
		Me.Cmd15.Text = "Button1"
		Me.Cmd15.UseVisualStyleBackColor = true
		Me.Cmd15.Visible = false
		'
		'Cmd14
		'
		Me.Cmd14.Location = New System.Drawing.Point(438, 428)
		Me.Cmd14.Name = "Cmd14"
		Me.Cmd14.Size = New System.Drawing.Size(59, 18)
		Me.Cmd14.TabIndex = 17202
		Me.Cmd14.Text = "Button1"
		Me.Cmd14.UseVisualStyleBackColor = true
		Me.Cmd14.Visible = false
		'
		'Cmd13
		'
		Me.Cmd13.Location = New System.Drawing.Point(430, 420)
		Me.Cmd13.Name = "Cmd13"
		Me.Cmd13.Size = New System.Drawing.Size(59, 18)
		Me.Cmd13.TabIndex = 17201
		Me.Cmd13.Text = "Button1"
		Me.Cmd13.UseVisualStyleBackColor = true
		Me.Cmd13.Visible = false
		'
		'Cmd12
		'
		Me.Cmd12.Location = New System.Drawing.Point(422, 412)
		Me.Cmd12.Name = "Cmd12"
		Me.Cmd12.Size = New System.Drawing.Size(59, 18)
		Me.Cmd12.TabIndex = 17200
		Me.Cmd12.Text = "Button1"
		Me.Cmd12.UseVisualStyleBackColor = true
		Me.Cmd12.Visible = false
		'
		'Cmd11
		'
		Me.Cmd11.Location = New System.Drawing.Point(414, 404)
		Me.Cmd11.Name = "Cmd11"
		Me.Cmd11.Size = New System.Drawing.Size(59, 18)
		Me.Cmd11.TabIndex = 17199
		Me.Cmd11.Text = "Button1"
		Me.Cmd11.UseVisualStyleBackColor = true
		Me.Cmd11.Visible = false
		'
		'Cmd010
		'
		Me.Cmd010.Location = New System.Drawing.Point(406, 396)
		Me.Cmd010.Name = "Cmd010"
		Me.Cmd010.Size = New System.Drawing.Size(59, 18)
		Me.Cmd010.TabIndex = 17198
		Me.Cmd010.Text = "Button1"
		Me.Cmd010.UseVisualStyleBackColor = true
		Me.Cmd010.Visible = false
		'
		'Cmd09
		'
		Me.Cmd09.Location = New System.Drawing.Point(398, 388)
		Me.Cmd09.Name = "Cmd09"
		Me.Cmd09.Size = New System.Drawing.Size(59, 18)
		Me.Cmd09.TabIndex = 17197
		Me.Cmd09.Text = "Button1"
		Me.Cmd09.UseVisualStyleBackColor = true
		Me.Cmd09.Visible = false
		'
		'Cmd07
		'
		Me.Cmd07.Location = New System.Drawing.Point(390, 380)
		Me.Cmd07.Name = "Cmd07"
		Me.Cmd07.Size = New System.Drawing.Size(59, 18)
		Me.Cmd07.TabIndex = 17196
		Me.Cmd07.Text = "Button1"
		Me.Cmd07.UseVisualStyleBackColor = true
		Me.Cmd07.Visible = false
		'
		'Cmd06
		'
		Me.Cmd06.Location = New System.Drawing.Point(382, 372)
		Me.Cmd06.Name = "Cmd06"
		Me.Cmd06.Size = New System.Drawing.Size(59, 18)
		Me.Cmd06.TabIndex = 17195
		Me.Cmd06.Text = "Button1"
		Me.Cmd06.UseVisualStyleBackColor = true
		Me.Cmd06.Visible = false
		'
		'Cmd05
		'
		Me.Cmd05.Location = New System.Drawing.Point(374, 364)
		Me.Cmd05.Name = "Cmd05"
		Me.Cmd05.Size = New System.Drawing.Size(59, 18)
		Me.Cmd05.TabIndex = 17194
		Me.Cmd05.Text = "Button1"
		Me.Cmd05.UseVisualStyleBackColor = true
		Me.Cmd05.Visible = false
		'
		'Cmd04
		'
		Me.Cmd04.Location = New System.Drawing.Point(366, 356)
		Me.Cmd04.Name = "Cmd04"
		Me.Cmd04.Size = New System.Drawing.Size(59, 18)
		Me.Cmd04.TabIndex = 17193
		Me.Cmd04.Text = "Button1"
		Me.Cmd04.UseVisualStyleBackColor = true
		Me.Cmd04.Visible = false
		'
		'Cmd03
		'
		Me.Cmd03.Location = New System.Drawing.Point(358, 348)
		Me.Cmd03.Name = "Cmd03"
		Me.Cmd03.Size = New System.Drawing.Size(59, 18)
		Me.Cmd03.TabIndex = 17192
		Me.Cmd03.Text = "Button1"
		Me.Cmd03.UseVisualStyleBackColor = true
		Me.Cmd03.Visible = false
		'
		'Cmd02
		'
		Me.Cmd02.Location = New System.Drawing.Point(350, 340)
		Me.Cmd02.Name = "Cmd02"
		Me.Cmd02.Size = New System.Drawing.Size(59, 18)
		Me.Cmd02.TabIndex = 17191
		Me.Cmd02.Text = "Button1"
		Me.Cmd02.UseVisualStyleBackColor = true
		Me.Cmd02.Visible = false
		'
		'Cmd01
		'
		Me.Cmd01.Location = New System.Drawing.Point(342, 332)
		Me.Cmd01.Name = "Cmd01"
		Me.Cmd01.Size = New System.Drawing.Size(59, 18)
		Me.Cmd01.TabIndex = 17190
		Me.Cmd01.Text = "Button1"
		Me.Cmd01.UseVisualStyleBackColor = true
		Me.Cmd01.Visible = false
		'
		'CmdReturn5
		'
		Me.CmdReturn5.Location = New System.Drawing.Point(367, 364)
		Me.CmdReturn5.Name = "CmdReturn5"
		Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn5.TabIndex = 17189
		Me.CmdReturn5.Text = "Button1"
		Me.CmdReturn5.UseVisualStyleBackColor = true
		Me.CmdReturn5.Visible = false
		'
		'CmdReturn4
		'
		Me.CmdReturn4.Location = New System.Drawing.Point(359, 356)
		Me.CmdReturn4.Name = "CmdReturn4"
		Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn4.TabIndex = 17188
		Me.CmdReturn4.Text = "Button1"
		Me.CmdReturn4.UseVisualStyleBackColor = true
		Me.CmdReturn4.Visible = false
		'
		'CmdReturn3
		'
		Me.CmdReturn3.Location = New System.Drawing.Point(351, 348)
		Me.CmdReturn3.Name = "CmdReturn3"
		Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn3.TabIndex = 17187
		Me.CmdReturn3.Text = "Button1"
		Me.CmdReturn3.UseVisualStyleBackColor = true
		Me.CmdReturn3.Visible = false
		'
		'CmdReturn2
		'
		Me.CmdReturn2.Location = New System.Drawing.Point(343, 340)
		Me.CmdReturn2.Name = "CmdReturn2"
		Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn2.TabIndex = 17186
		Me.CmdReturn2.Text = "Button1"
		Me.CmdReturn2.UseVisualStyleBackColor = true
		Me.CmdReturn2.Visible = false
		'
		'CmdReturn1
		'
		Me.CmdReturn1.Location = New System.Drawing.Point(335, 332)
		Me.CmdReturn1.Name = "CmdReturn1"
		Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn1.TabIndex = 17185
		Me.CmdReturn1.Text = "Button1"
		Me.CmdReturn1.UseVisualStyleBackColor = true
		Me.CmdReturn1.Visible = false
		'
		'Cmd10
		'
		Me.Cmd10.Location = New System.Drawing.Point(371, 63)
		Me.Cmd10.Name = "Cmd10"
		Me.Cmd10.Size = New System.Drawing.Size(59, 18)
		Me.Cmd10.TabIndex = 17184
		Me.Cmd10.Text = "Cmd10"
		Me.Cmd10.UseVisualStyleBackColor = true
		Me.Cmd10.Visible = false
		'
		'Cmd00
		'
		Me.Cmd00.Location = New System.Drawing.Point(375, 39)
		Me.Cmd00.Name = "Cmd00"
		Me.Cmd00.Size = New System.Drawing.Size(59, 18)
		Me.Cmd00.TabIndex = 17183
		Me.Cmd00.Text = "Cmd00"
		Me.Cmd00.UseVisualStyleBackColor = true
		Me.Cmd00.Visible = false
		'
		'PicItem
		'
		Me.PicItem.Location = New System.Drawing.Point(56, 125)
		Me.PicItem.Name = "PicItem"
		Me.PicItem.Size = New System.Drawing.Size(45, 43)
		Me.PicItem.TabIndex = 17182
		Me.PicItem.TabStop = false
		Me.PicItem.Visible = false
		'
		'TxtNbr0
		'
		Me.TxtNbr0.Location = New System.Drawing.Point(225, -13)
		Me.TxtNbr0.Name = "TxtNbr0"
		Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
		Me.TxtNbr0.TabIndex = 17181
		Me.TxtNbr0.Text = "TxtNbr0"
		Me.TxtNbr0.Visible = false
		'
		'CmdPiOdr
		'
		Me.CmdPiOdr.Location = New System.Drawing.Point(300, 178)
		Me.CmdPiOdr.Name = "CmdPiOdr"
		Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
		Me.CmdPiOdr.TabIndex = 17180
		Me.CmdPiOdr.Text = "CmdPiOdr"
		Me.CmdPiOdr.UseVisualStyleBackColor = true
		Me.CmdPiOdr.Visible = false
		'
		'TextF2
		'
		Me.TextF2.Location = New System.Drawing.Point(297, 147)
		Me.TextF2.Name = "TextF2"
		Me.TextF2.Size = New System.Drawing.Size(69, 22)
		Me.TextF2.TabIndex = 17179
		Me.TextF2.Text = "TextF2"
		Me.TextF2.Visible = false
		'
		'TextQtNo
		'
		Me.TextQtNo.Location = New System.Drawing.Point(298, 117)
		Me.TextQtNo.Name = "TextQtNo"
		Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
		Me.TextQtNo.TabIndex = 17178
		Me.TextQtNo.Text = "TextQtNo"
		Me.TextQtNo.Visible = false
		'
		'TextPcnt
		'
		Me.TextPcnt.Location = New System.Drawing.Point(297, 88)
		Me.TextPcnt.Name = "TextPcnt"
		Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
		Me.TextPcnt.TabIndex = 17177
		Me.TextPcnt.Text = "TxtPcnt"
		Me.TextPcnt.Visible = false
		'
		'TxtCstm
		'
		Me.TxtCstm.Location = New System.Drawing.Point(295, 59)
		Me.TxtCstm.Name = "TxtCstm"
		Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
		Me.TxtCstm.TabIndex = 17176
		Me.TxtCstm.Text = "TxtCstm"
		Me.TxtCstm.Visible = false
		'
		'TxtCnty
		'
		Me.TxtCnty.Location = New System.Drawing.Point(295, 35)
		Me.TxtCnty.Name = "TxtCnty"
		Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
		Me.TxtCnty.TabIndex = 17175
		Me.TxtCnty.Text = "TxtCnty"
		Me.TxtCnty.Visible = false
		'
		'CmdSave
		'
		Me.CmdSave.Location = New System.Drawing.Point(293, 10)
		Me.CmdSave.Name = "CmdSave"
		Me.CmdSave.Size = New System.Drawing.Size(66, 22)
		Me.CmdSave.TabIndex = 17174
		Me.CmdSave.Text = "CmdSave"
		Me.CmdSave.UseVisualStyleBackColor = true
		Me.CmdSave.Visible = false
		'
		'CmdReturn0
		'
		Me.CmdReturn0.Location = New System.Drawing.Point(291, -13)
		Me.CmdReturn0.Name = "CmdReturn0"
		Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
		Me.CmdReturn0.TabIndex = 17173
		Me.CmdReturn0.Text = "CmdReturn0"
		Me.CmdReturn0.UseVisualStyleBackColor = true
		Me.CmdReturn0.Visible = false
		'
		'CmdJalrinex
		'
		Me.CmdJalrinex.Location = New System.Drawing.Point(372, 88)
		Me.CmdJalrinex.Name = "CmdJalrinex"
		Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
		Me.CmdJalrinex.TabIndex = 17172
		Me.CmdJalrinex.Text = "CmdJalrinex"
		Me.CmdJalrinex.UseVisualStyleBackColor = true
		Me.CmdJalrinex.Visible = false
		'
		'CmdPrtA
		'
		Me.CmdPrtA.Location = New System.Drawing.Point(383, 253)
		Me.CmdPrtA.Name = "CmdPrtA"
		Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
		Me.CmdPrtA.TabIndex = 17171
		Me.CmdPrtA.Text = "CmdPrtA"
		Me.CmdPrtA.UseVisualStyleBackColor = true
		Me.CmdPrtA.Visible = false
		'
		'CmdPrt
		'
		Me.CmdPrt.Location = New System.Drawing.Point(379, 236)
		Me.CmdPrt.Name = "CmdPrt"
		Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
		Me.CmdPrt.TabIndex = 17170
		Me.CmdPrt.Text = "CmdPrt"
		Me.CmdPrt.UseVisualStyleBackColor = true
		Me.CmdPrt.Visible = false
		'
		'CmdPict
		'
		Me.CmdPict.Location = New System.Drawing.Point(378, 210)
		Me.CmdPict.Name = "CmdPict"
		Me.CmdPict.Size = New System.Drawing.Size(63, 20)
		Me.CmdPict.TabIndex = 17169
		Me.CmdPict.Text = "CmdPict"
		Me.CmdPict.UseVisualStyleBackColor = true
		Me.CmdPict.Visible = false
		'
		'CmdOdQtSt0
		'
		Me.CmdOdQtSt0.Location = New System.Drawing.Point(375, 188)
		Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
		Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
		Me.CmdOdQtSt0.TabIndex = 17168
		Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
		Me.CmdOdQtSt0.UseVisualStyleBackColor = true
		Me.CmdOdQtSt0.Visible = false
		'
		'CmdItmCsRec
		'
		Me.CmdItmCsRec.Location = New System.Drawing.Point(375, 162)
		Me.CmdItmCsRec.Name = "CmdItmCsRec"
		Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
		Me.CmdItmCsRec.TabIndex = 17167
		Me.CmdItmCsRec.Text = "CmdItmCsRec"
		Me.CmdItmCsRec.UseVisualStyleBackColor = true
		Me.CmdItmCsRec.Visible = false
		'
		'CmdHiLowRtn
		'
		Me.CmdHiLowRtn.Location = New System.Drawing.Point(371, 137)
		Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
		Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
		Me.CmdHiLowRtn.TabIndex = 17166
		Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
		Me.CmdHiLowRtn.UseVisualStyleBackColor = true
		Me.CmdHiLowRtn.Visible = false
		'
		'CmdEnd
		'
		Me.CmdEnd.Location = New System.Drawing.Point(371, 113)
		Me.CmdEnd.Name = "CmdEnd"
		Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
		Me.CmdEnd.TabIndex = 17165
		Me.CmdEnd.Text = "CmdEnd"
		Me.CmdEnd.UseVisualStyleBackColor = true
		Me.CmdEnd.Visible = false
		'
		'ChkToDes
		'
		Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkToDes.AutoSize = true
		Me.ChkToDes.Location = New System.Drawing.Point(367, 16)
		Me.ChkToDes.Name = "ChkToDes"
		Me.ChkToDes.Size = New System.Drawing.Size(65, 22)
		Me.ChkToDes.TabIndex = 17164
		Me.ChkToDes.Text = "ChkToDes"
		Me.ChkToDes.UseVisualStyleBackColor = true
		Me.ChkToDes.Visible = false
		'
		'ChkToDbs
		'
		Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkToDbs.AutoSize = true
		Me.ChkToDbs.Location = New System.Drawing.Point(370, -11)
		Me.ChkToDbs.Name = "ChkToDbs"
		Me.ChkToDbs.Size = New System.Drawing.Size(66, 22)
		Me.ChkToDbs.TabIndex = 17163
		Me.ChkToDbs.Text = "ChkToDbs"
		Me.ChkToDbs.UseVisualStyleBackColor = true
		Me.ChkToDbs.Visible = false
		'
		'Text85
		'
		Me.Text85.Location = New System.Drawing.Point(-11, -25)
		Me.Text85.Margin = New System.Windows.Forms.Padding(0)
		Me.Text85.Name = "Text85"
		Me.Text85.Size = New System.Drawing.Size(58, 22)
		Me.Text85.TabIndex = 17162
		Me.Text85.Text = "TextBox1"
		Me.Text85.Visible = false
		'
		'Text84
		'
		Me.Text84.Location = New System.Drawing.Point(-11, -25)
		Me.Text84.Margin = New System.Windows.Forms.Padding(0)
		Me.Text84.Name = "Text84"
		Me.Text84.Size = New System.Drawing.Size(58, 22)
		Me.Text84.TabIndex = 17161
		Me.Text84.Text = "TextBox4"
		Me.Text84.Visible = false
		'
		'Text83
		'
		Me.Text83.Location = New System.Drawing.Point(-11, -25)
		Me.Text83.Margin = New System.Windows.Forms.Padding(0)
		Me.Text83.Name = "Text83"
		Me.Text83.Size = New System.Drawing.Size(58, 22)
		Me.Text83.TabIndex = 17160
		Me.Text83.Text = "Text83"
		Me.Text83.Visible = false
		'
		'Text82
		'
		Me.Text82.Location = New System.Drawing.Point(-11, -25)
		Me.Text82.Margin = New System.Windows.Forms.Padding(0)
		Me.Text82.Name = "Text82"
		Me.Text82.Size = New System.Drawing.Size(58, 22)
		Me.Text82.TabIndex = 17159
		Me.Text82.Text = "Text82"
		Me.Text82.Visible = false
		'
		'Text81
		'
		Me.Text81.Location = New System.Drawing.Point(-11, -25)
		Me.Text81.Margin = New System.Windows.Forms.Padding(0)
		Me.Text81.Name = "Text81"
		Me.Text81.Size = New System.Drawing.Size(58, 22)
		Me.Text81.TabIndex = 17158
		Me.Text81.Text = "Text81"
		Me.Text81.Visible = false
		'
		'Text80
		'
		Me.Text80.Location = New System.Drawing.Point(455, 300)
		Me.Text80.Margin = New System.Windows.Forms.Padding(0)
		Me.Text80.Name = "Text80"
		Me.Text80.Size = New System.Drawing.Size(58, 22)
		Me.Text80.TabIndex = 17157
		Me.Text80.Text = "Text80"
		Me.Text80.Visible = false
		'
		'Text720
		'
		Me.Text720.Location = New System.Drawing.Point(-11, -25)
		Me.Text720.Margin = New System.Windows.Forms.Padding(0)
		Me.Text720.Name = "Text720"
		Me.Text720.Size = New System.Drawing.Size(58, 22)
		Me.Text720.TabIndex = 17156
		Me.Text720.Text = "TextBox1"
		Me.Text720.Visible = false
		'
		'Text719
		'
		Me.Text719.Location = New System.Drawing.Point(-11, -25)
		Me.Text719.Margin = New System.Windows.Forms.Padding(0)
		Me.Text719.Name = "Text719"
		Me.Text719.Size = New System.Drawing.Size(58, 22)
		Me.Text719.TabIndex = 17155
		Me.Text719.Text = "TextBox1"
		Me.Text719.Visible = false
		'
		'Text718
		'
		Me.Text718.Location = New System.Drawing.Point(-11, -25)
		Me.Text718.Margin = New System.Windows.Forms.Padding(0)
		Me.Text718.Name = "Text718"
		Me.Text718.Size = New System.Drawing.Size(58, 22)
		Me.Text718.TabIndex = 17154
		Me.Text718.Text = "TextBox1"
		Me.Text718.Visible = false
		'
		'Text717
		'
		Me.Text717.Location = New System.Drawing.Point(-11, -25)
		Me.Text717.Margin = New System.Windows.Forms.Padding(0)
		Me.Text717.Name = "Text717"
		Me.Text717.Size = New System.Drawing.Size(58, 22)
		Me.Text717.TabIndex = 17153
		Me.Text717.Text = "TextBox1"
		Me.Text717.Visible = false
		'
		'Text716
		'
		Me.Text716.Location = New System.Drawing.Point(-11, -25)
		Me.Text716.Margin = New System.Windows.Forms.Padding(0)
		Me.Text716.Name = "Text716"
		Me.Text716.Size = New System.Drawing.Size(58, 22)
		Me.Text716.TabIndex = 17152
		Me.Text716.Text = "TextBox1"
		Me.Text716.Visible = false
		'
		'Text715
		'
		Me.Text715.Location = New System.Drawing.Point(-11, -25)
		Me.Text715.Margin = New System.Windows.Forms.Padding(0)
		Me.Text715.Name = "Text715"
		Me.Text715.Size = New System.Drawing.Size(58, 22)
		Me.Text715.TabIndex = 17151
		Me.Text715.Text = "TextBox1"
		Me.Text715.Visible = false
		'
		'Text714
		'
		Me.Text714.Location = New System.Drawing.Point(-11, -25)
		Me.Text714.Margin = New System.Windows.Forms.Padding(0)
		Me.Text714.Name = "Text714"
		Me.Text714.Size = New System.Drawing.Size(58, 22)
		Me.Text714.TabIndex = 17150
		Me.Text714.Text = "TextBox1"
		Me.Text714.Visible = false
		'
		'Text713
		'
		Me.Text713.Location = New System.Drawing.Point(-11, -25)
		Me.Text713.Margin = New System.Windows.Forms.Padding(0)
		Me.Text713.Name = "Text713"
		Me.Text713.Size = New System.Drawing.Size(58, 22)
		Me.Text713.TabIndex = 17149
		Me.Text713.Text = "TextBox1"
		Me.Text713.Visible = false
		'
		'Text712
		'
		Me.Text712.Location = New System.Drawing.Point(-11, -25)
		Me.Text712.Margin = New System.Windows.Forms.Padding(0)
		Me.Text712.Name = "Text712"
		Me.Text712.Size = New System.Drawing.Size(58, 22)
		Me.Text712.TabIndex = 17148
		Me.Text712.Text = "TextBox1"
		Me.Text712.Visible = false
		'
		'Text711
		'
		Me.Text711.Location = New System.Drawing.Point(-11, -25)
		Me.Text711.Margin = New System.Windows.Forms.Padding(0)
		Me.Text711.Name = "Text711"
		Me.Text711.Size = New System.Drawing.Size(58, 22)
		Me.Text711.TabIndex = 17147
		Me.Text711.Text = "TextBox1"
		Me.Text711.Visible = false
		'
		'Text710
		'
		Me.Text710.Location = New System.Drawing.Point(-11, -25)
		Me.Text710.Margin = New System.Windows.Forms.Padding(0)
		Me.Text710.Name = "Text710"
		Me.Text710.Size = New System.Drawing.Size(58, 22)
		Me.Text710.TabIndex = 17146
		Me.Text710.Text = "TextBox1"
		Me.Text710.Visible = false
		'
		'Text79
		'
		Me.Text79.Location = New System.Drawing.Point(-11, -25)
		Me.Text79.Margin = New System.Windows.Forms.Padding(0)
		Me.Text79.Name = "Text79"
		Me.Text79.Size = New System.Drawing.Size(58, 22)
		Me.Text79.TabIndex = 17145
		Me.Text79.Text = "TextBox1"
		Me.Text79.Visible = false
		'
		'Text78
		'
		Me.Text78.Location = New System.Drawing.Point(-11, -25)
		Me.Text78.Margin = New System.Windows.Forms.Padding(0)
		Me.Text78.Name = "Text78"
		Me.Text78.Size = New System.Drawing.Size(58, 22)
		Me.Text78.TabIndex = 17144
		Me.Text78.Text = "TextBox1"
		Me.Text78.Visible = false
		'
		'Text77
		'
		Me.Text77.Location = New System.Drawing.Point(-11, -25)
		Me.Text77.Margin = New System.Windows.Forms.Padding(0)
		Me.Text77.Name = "Text77"
		Me.Text77.Size = New System.Drawing.Size(58, 22)
		Me.Text77.TabIndex = 17143
		Me.Text77.Text = "TextBox1"
		Me.Text77.Visible = false
		'
		'Text76
		'
		Me.Text76.Location = New System.Drawing.Point(-11, -25)
		Me.Text76.Margin = New System.Windows.Forms.Padding(0)
		Me.Text76.Name = "Text76"
		Me.Text76.Size = New System.Drawing.Size(58, 22)
		Me.Text76.TabIndex = 17142
		Me.Text76.Text = "TextBox1"
		Me.Text76.Visible = false
		'
		'Text75
		'
		Me.Text75.Location = New System.Drawing.Point(-11, -25)
		Me.Text75.Margin = New System.Windows.Forms.Padding(0)
		Me.Text75.Name = "Text75"
		Me.Text75.Size = New System.Drawing.Size(58, 22)
		Me.Text75.TabIndex = 17141
		Me.Text75.Text = "TextBox1"
		Me.Text75.Visible = false
		'
		'Text74
		'
		Me.Text74.Location = New System.Drawing.Point(-11, -25)
		Me.Text74.Margin = New System.Windows.Forms.Padding(0)
		Me.Text74.Name = "Text74"
		Me.Text74.Size = New System.Drawing.Size(58, 22)
		Me.Text74.TabIndex = 17140
		Me.Text74.Text = "TextBox1"
		Me.Text74.Visible = false
		'
		'Text73
		'
		Me.Text73.Location = New System.Drawing.Point(-11, -25)
		Me.Text73.Margin = New System.Windows.Forms.Padding(0)
		Me.Text73.Name = "Text73"
		Me.Text73.Size = New System.Drawing.Size(58, 22)
		Me.Text73.TabIndex = 17139
		Me.Text73.Text = "TextBox1"
		Me.Text73.Visible = false
		'
		'Text72
		'
		Me.Text72.Location = New System.Drawing.Point(-11, -25)
		Me.Text72.Margin = New System.Windows.Forms.Padding(0)
		Me.Text72.Name = "Text72"
		Me.Text72.Size = New System.Drawing.Size(58, 22)
		Me.Text72.TabIndex = 17138
		Me.Text72.Text = "TextBox1"
		Me.Text72.Visible = false
		'
		'Text71
		'
		Me.Text71.Location = New System.Drawing.Point(-11, -25)
		Me.Text71.Margin = New System.Windows.Forms.Padding(0)
		Me.Text71.Name = "Text71"
		Me.Text71.Size = New System.Drawing.Size(58, 22)
		Me.Text71.TabIndex = 17137
		Me.Text71.Text = "TextBox1"
		Me.Text71.Visible = false
		'
		'Text70
		'
		Me.Text70.Location = New System.Drawing.Point(457, 279)
		Me.Text70.Margin = New System.Windows.Forms.Padding(0)
		Me.Text70.Name = "Text70"
		Me.Text70.Size = New System.Drawing.Size(58, 22)
		Me.Text70.TabIndex = 17136
		Me.Text70.Text = "Text70"
		Me.Text70.Visible = false
		'
		'Text610
		'
		Me.Text610.Location = New System.Drawing.Point(-11, -25)
		Me.Text610.Margin = New System.Windows.Forms.Padding(0)
		Me.Text610.Name = "Text610"
		Me.Text610.Size = New System.Drawing.Size(58, 22)
		Me.Text610.TabIndex = 17135
		Me.Text610.Text = "TextBox1"
		Me.Text610.Visible = false
		'
		'Text69
		'
		Me.Text69.Location = New System.Drawing.Point(-11, -25)
		Me.Text69.Margin = New System.Windows.Forms.Padding(0)
		Me.Text69.Name = "Text69"
		Me.Text69.Size = New System.Drawing.Size(58, 22)
		Me.Text69.TabIndex = 17134
		Me.Text69.Text = "TextBox1"
		Me.Text69.Visible = false
		'
		'Text68
		'
		Me.Text68.Location = New System.Drawing.Point(709, 695)
		Me.Text68.Margin = New System.Windows.Forms.Padding(0)
		Me.Text68.Name = "Text68"
		Me.Text68.Size = New System.Drawing.Size(58, 22)
		Me.Text68.TabIndex = 17133
		Me.Text68.Text = "TextBox1"
		Me.Text68.Visible = false
		'
		'Text67
		'
		Me.Text67.Location = New System.Drawing.Point(701, 687)
		Me.Text67.Margin = New System.Windows.Forms.Padding(0)
		Me.Text67.Name = "Text67"
		Me.Text67.Size = New System.Drawing.Size(58, 22)
		Me.Text67.TabIndex = 17132
		Me.Text67.Text = "TextBox1"
		Me.Text67.Visible = false
		'
		'Text66
		'
		Me.Text66.Location = New System.Drawing.Point(693, 679)
		Me.Text66.Margin = New System.Windows.Forms.Padding(0)
		Me.Text66.Name = "Text66"
		Me.Text66.Size = New System.Drawing.Size(58, 22)
		Me.Text66.TabIndex = 17131
		Me.Text66.Text = "TextBox1"
		Me.Text66.Visible = false
		'
		'Text65
		'
		Me.Text65.Location = New System.Drawing.Point(685, 671)
		Me.Text65.Margin = New System.Windows.Forms.Padding(0)
		Me.Text65.Name = "Text65"
		Me.Text65.Size = New System.Drawing.Size(58, 22)
		Me.Text65.TabIndex = 17130
		Me.Text65.Text = "TextBox1"
		Me.Text65.Visible = false
		'
		'Text64
		'
		Me.Text64.Location = New System.Drawing.Point(677, 663)
		Me.Text64.Margin = New System.Windows.Forms.Padding(0)
		Me.Text64.Name = "Text64"
		Me.Text64.Size = New System.Drawing.Size(58, 22)
		Me.Text64.TabIndex = 17129
		Me.Text64.Text = "TextBox1"
		Me.Text64.Visible = false
		'
		'Text63
		'
		Me.Text63.Location = New System.Drawing.Point(669, 655)
		Me.Text63.Margin = New System.Windows.Forms.Padding(0)
		Me.Text63.Name = "Text63"
		Me.Text63.Size = New System.Drawing.Size(58, 22)
		Me.Text63.TabIndex = 17128
		Me.Text63.Text = "TextBox1"
		Me.Text63.Visible = false
		'
		'Text62
		'
		Me.Text62.Location = New System.Drawing.Point(661, 647)
		Me.Text62.Margin = New System.Windows.Forms.Padding(0)
		Me.Text62.Name = "Text62"
		Me.Text62.Size = New System.Drawing.Size(58, 22)
		Me.Text62.TabIndex = 17127
		Me.Text62.Text = "TextBox1"
		Me.Text62.Visible = false
		'
		'Text61
		'
		Me.Text61.Location = New System.Drawing.Point(653, 639)
		Me.Text61.Margin = New System.Windows.Forms.Padding(0)
		Me.Text61.Name = "Text61"
		Me.Text61.Size = New System.Drawing.Size(58, 22)
		Me.Text61.TabIndex = 17126
		Me.Text61.Text = "TextBox1"
		Me.Text61.Visible = false
		'
		'Text60
		'
		Me.Text60.Location = New System.Drawing.Point(457, 258)
		Me.Text60.Margin = New System.Windows.Forms.Padding(0)
		Me.Text60.Name = "Text60"
		Me.Text60.Size = New System.Drawing.Size(58, 22)
		Me.Text60.TabIndex = 17125
		Me.Text60.Text = "Text60"
		Me.Text60.Visible = false
		'
		'Text520
		'
		Me.Text520.Location = New System.Drawing.Point(645, 631)
		Me.Text520.Margin = New System.Windows.Forms.Padding(0)
		Me.Text520.Name = "Text520"
		Me.Text520.Size = New System.Drawing.Size(58, 22)
		Me.Text520.TabIndex = 17124
		Me.Text520.Text = "TextBox1"
		Me.Text520.Visible = false
		'
		'Text518
		'
		Me.Text518.Location = New System.Drawing.Point(637, 623)
		Me.Text518.Margin = New System.Windows.Forms.Padding(0)
		Me.Text518.Name = "Text518"
		Me.Text518.Size = New System.Drawing.Size(58, 22)
		Me.Text518.TabIndex = 17123
		Me.Text518.Text = "TextBox1"
		Me.Text518.Visible = false
		'
		'Text519
		'
		Me.Text519.Location = New System.Drawing.Point(629, 615)
		Me.Text519.Margin = New System.Windows.Forms.Padding(0)
		Me.Text519.Name = "Text519"
		Me.Text519.Size = New System.Drawing.Size(58, 22)
		Me.Text519.TabIndex = 17122
		Me.Text519.Text = "TextBox1"
		Me.Text519.Visible = false
		'
		'Text517
		'
		Me.Text517.Location = New System.Drawing.Point(621, 607)
		Me.Text517.Margin = New System.Windows.Forms.Padding(0)
		Me.Text517.Name = "Text517"
		Me.Text517.Size = New System.Drawing.Size(58, 22)
		Me.Text517.TabIndex = 17121
		Me.Text517.Text = "TextBox1"
		Me.Text517.Visible = false
    End Sub

End Class
