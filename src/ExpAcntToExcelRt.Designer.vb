Partial Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FramPiCsRec = New System.Windows.Forms.GroupBox()
        Me.OptPSRec2 = New System.Windows.Forms.RadioButton()
        Me.OptPSRec1 = New System.Windows.Forms.RadioButton()
        Me.OptPSRec0 = New System.Windows.Forms.RadioButton()
        Me.OptOmk1 = New System.Windows.Forms.RadioButton()
        Me.OptDci4 = New System.Windows.Forms.RadioButton()
        Me.OptDci3 = New System.Windows.Forms.RadioButton()
        Me.OptDci2 = New System.Windows.Forms.RadioButton()
        Me.OptDci1 = New System.Windows.Forms.RadioButton()
        Me.OptDci0 = New System.Windows.Forms.RadioButton()
        Me.OptWord5 = New System.Windows.Forms.RadioButton()
        Me.OptWord4 = New System.Windows.Forms.RadioButton()
        Me.OptDci5 = New System.Windows.Forms.RadioButton()
        Me.OptWord3 = New System.Windows.Forms.RadioButton()
        Me.OptWord2 = New System.Windows.Forms.RadioButton()
        Me.OptPaper1 = New System.Windows.Forms.RadioButton()
        Me.OptPaper0 = New System.Windows.Forms.RadioButton()
        Me.FramPaper = New System.Windows.Forms.GroupBox()
        Me.FramDci = New System.Windows.Forms.GroupBox()
        Me.OptWord1 = New System.Windows.Forms.RadioButton()
        Me.OptPage2 = New System.Windows.Forms.RadioButton()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.FramPage = New System.Windows.Forms.GroupBox()
        Me.OptPage1 = New System.Windows.Forms.RadioButton()
        Me.OptPage0 = New System.Windows.Forms.RadioButton()
        Me.FramWord = New System.Windows.Forms.GroupBox()
        Me.OptWord0 = New System.Windows.Forms.RadioButton()
        Me.FramIndex = New System.Windows.Forms.GroupBox()
        Me.OptIndex4 = New System.Windows.Forms.RadioButton()
        Me.OptIndex3 = New System.Windows.Forms.RadioButton()
        Me.OptIndex2 = New System.Windows.Forms.RadioButton()
        Me.OptIndex1 = New System.Windows.Forms.RadioButton()
        Me.OptIndex0 = New System.Windows.Forms.RadioButton()
        Me.FrameAcnt = New System.Windows.Forms.GroupBox()
        Me.OptAcnt2 = New System.Windows.Forms.RadioButton()
        Me.OptAcnt1 = New System.Windows.Forms.RadioButton()
        Me.FramOmk = New System.Windows.Forms.GroupBox()
        Me.OptOmk2 = New System.Windows.Forms.RadioButton()
        Me.PicItem = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.PanText3 = New System.Windows.Forms.Panel()
        Me.DGd3 = New System.Windows.Forms.DataGridView()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.FramKind = New System.Windows.Forms.GroupBox()
        Me.Optkind4 = New System.Windows.Forms.RadioButton()
        Me.OptKind3 = New System.Windows.Forms.RadioButton()
        Me.OptKind2 = New System.Windows.Forms.RadioButton()
        Me.OptKind1 = New System.Windows.Forms.RadioButton()
        Me.OptKind0 = New System.Windows.Forms.RadioButton()
        Me.FramBnd = New System.Windows.Forms.GroupBox()
        Me.OptBnd2 = New System.Windows.Forms.RadioButton()
        Me.OptBnd1 = New System.Windows.Forms.RadioButton()
        Me.FramSign = New System.Windows.Forms.GroupBox()
        Me.OptSign1 = New System.Windows.Forms.RadioButton()
        Me.OptSign0 = New System.Windows.Forms.RadioButton()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.OptDes0 = New System.Windows.Forms.RadioButton()
        Me.OptNbr21 = New System.Windows.Forms.RadioButton()
        Me.OptNbr18 = New System.Windows.Forms.RadioButton()
        Me.OptNbr20 = New System.Windows.Forms.RadioButton()
        Me.OptNbr19 = New System.Windows.Forms.RadioButton()
        Me.OptNbr17 = New System.Windows.Forms.RadioButton()
        Me.OptNbr16 = New System.Windows.Forms.RadioButton()
        Me.OptNbr15 = New System.Windows.Forms.RadioButton()
        Me.OptNbr14 = New System.Windows.Forms.RadioButton()
        Me.OptNbr13 = New System.Windows.Forms.RadioButton()
        Me.OptNbr12 = New System.Windows.Forms.RadioButton()
        Me.OptNbr11 = New System.Windows.Forms.RadioButton()
        Me.OptNbr10 = New System.Windows.Forms.RadioButton()
        Me.OptNbr9 = New System.Windows.Forms.RadioButton()
        Me.OptNbr8 = New System.Windows.Forms.RadioButton()
        Me.OptNbr7 = New System.Windows.Forms.RadioButton()
        Me.OptNbr6 = New System.Windows.Forms.RadioButton()
        Me.OptNbr5 = New System.Windows.Forms.RadioButton()
        Me.OptNbr4 = New System.Windows.Forms.RadioButton()
        Me.OptNbr3 = New System.Windows.Forms.RadioButton()
        Me.OptNbr2 = New System.Windows.Forms.RadioButton()
        Me.FramNbr = New System.Windows.Forms.GroupBox()
        Me.OptNbr1 = New System.Windows.Forms.RadioButton()
        Me.OptNbr0 = New System.Windows.Forms.RadioButton()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.OptDes3 = New System.Windows.Forms.RadioButton()
        Me.FramDes = New System.Windows.Forms.GroupBox()
        Me.OptDes2 = New System.Windows.Forms.RadioButton()
        Me.OptDes1 = New System.Windows.Forms.RadioButton()
        Me.FramPiCsRec.SuspendLayout()
        Me.FramPaper.SuspendLayout()
        Me.FramDci.SuspendLayout()
        Me.FramPage.SuspendLayout()
        Me.FramWord.SuspendLayout()
        Me.FramIndex.SuspendLayout()
        Me.FrameAcnt.SuspendLayout()
        Me.FramOmk.SuspendLayout()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FramKind.SuspendLayout()
        Me.FramBnd.SuspendLayout()
        Me.FramSign.SuspendLayout()
        Me.FramNbr.SuspendLayout()
        Me.FramDes.SuspendLayout()
        Me.SuspendLayout()
        '
        'FramPiCsRec
        '
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec2)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec1)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec0)
        Me.FramPiCsRec.Location = New System.Drawing.Point(459, 121)
        Me.FramPiCsRec.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Name = "FramPiCsRec"
        Me.FramPiCsRec.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Size = New System.Drawing.Size(93, 46)
        Me.FramPiCsRec.TabIndex = 15312
        Me.FramPiCsRec.TabStop = False
        Me.FramPiCsRec.Text = "FramPiCsRec"
        Me.FramPiCsRec.Visible = False
        '
        'OptPSRec2
        '
        Me.OptPSRec2.AutoSize = True
        Me.OptPSRec2.Location = New System.Drawing.Point(-1, 26)
        Me.OptPSRec2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec2.Name = "OptPSRec2"
        Me.OptPSRec2.Size = New System.Drawing.Size(89, 16)
        Me.OptPSRec2.TabIndex = 2
        Me.OptPSRec2.TabStop = True
        Me.OptPSRec2.Text = "RadioButton1"
        Me.OptPSRec2.UseVisualStyleBackColor = True
        '
        'OptPSRec1
        '
        Me.OptPSRec1.AutoSize = True
        Me.OptPSRec1.Location = New System.Drawing.Point(1, 28)
        Me.OptPSRec1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec1.Name = "OptPSRec1"
        Me.OptPSRec1.Size = New System.Drawing.Size(89, 16)
        Me.OptPSRec1.TabIndex = 1
        Me.OptPSRec1.TabStop = True
        Me.OptPSRec1.Text = "RadioButton1"
        Me.OptPSRec1.UseVisualStyleBackColor = True
        '
        'OptPSRec0
        '
        Me.OptPSRec0.AutoSize = True
        Me.OptPSRec0.Location = New System.Drawing.Point(8, 10)
        Me.OptPSRec0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec0.Name = "OptPSRec0"
        Me.OptPSRec0.Size = New System.Drawing.Size(76, 16)
        Me.OptPSRec0.TabIndex = 0
        Me.OptPSRec0.TabStop = True
        Me.OptPSRec0.Text = "OptPSRec0"
        Me.OptPSRec0.UseVisualStyleBackColor = True
        '
        'OptOmk1
        '
        Me.OptOmk1.AutoSize = True
        Me.OptOmk1.Location = New System.Drawing.Point(20, 15)
        Me.OptOmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptOmk1.Name = "OptOmk1"
        Me.OptOmk1.Size = New System.Drawing.Size(69, 16)
        Me.OptOmk1.TabIndex = 0
        Me.OptOmk1.TabStop = True
        Me.OptOmk1.Text = "OptOmk1"
        Me.OptOmk1.UseVisualStyleBackColor = True
        Me.OptOmk1.Visible = False
        '
        'OptDci4
        '
        Me.OptDci4.AutoSize = True
        Me.OptDci4.Location = New System.Drawing.Point(0, 27)
        Me.OptDci4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci4.Name = "OptDci4"
        Me.OptDci4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDci3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDci2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDci1.Size = New System.Drawing.Size(89, 16)
        Me.OptDci1.TabIndex = 1
        Me.OptDci1.TabStop = True
        Me.OptDci1.Text = "RadioButton1"
        Me.OptDci1.UseVisualStyleBackColor = True
        Me.OptDci1.Visible = False
        '
        'OptDci0
        '
        Me.OptDci0.AutoSize = True
        Me.OptDci0.Location = New System.Drawing.Point(18, 14)
        Me.OptDci0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci0.Name = "OptDci0"
        Me.OptDci0.Size = New System.Drawing.Size(62, 16)
        Me.OptDci0.TabIndex = 0
        Me.OptDci0.TabStop = True
        Me.OptDci0.Text = "OptDci0"
        Me.OptDci0.UseVisualStyleBackColor = True
        Me.OptDci0.Visible = False
        '
        'OptWord5
        '
        Me.OptWord5.AutoSize = True
        Me.OptWord5.Location = New System.Drawing.Point(5, 33)
        Me.OptWord5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord5.Name = "OptWord5"
        Me.OptWord5.Size = New System.Drawing.Size(89, 16)
        Me.OptWord5.TabIndex = 5
        Me.OptWord5.TabStop = True
        Me.OptWord5.Text = "RadioButton1"
        Me.OptWord5.UseVisualStyleBackColor = True
        Me.OptWord5.Visible = False
        '
        'OptWord4
        '
        Me.OptWord4.AutoSize = True
        Me.OptWord4.Location = New System.Drawing.Point(3, 27)
        Me.OptWord4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord4.Name = "OptWord4"
        Me.OptWord4.Size = New System.Drawing.Size(89, 16)
        Me.OptWord4.TabIndex = 4
        Me.OptWord4.TabStop = True
        Me.OptWord4.Text = "RadioButton1"
        Me.OptWord4.UseVisualStyleBackColor = True
        Me.OptWord4.Visible = False
        '
        'OptDci5
        '
        Me.OptDci5.AutoSize = True
        Me.OptDci5.Location = New System.Drawing.Point(0, 43)
        Me.OptDci5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci5.Name = "OptDci5"
        Me.OptDci5.Size = New System.Drawing.Size(89, 16)
        Me.OptDci5.TabIndex = 6947
        Me.OptDci5.TabStop = True
        Me.OptDci5.Text = "RadioButton1"
        Me.OptDci5.UseVisualStyleBackColor = True
        Me.OptDci5.Visible = False
        '
        'OptWord3
        '
        Me.OptWord3.AutoSize = True
        Me.OptWord3.Location = New System.Drawing.Point(4, 27)
        Me.OptWord3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord3.Name = "OptWord3"
        Me.OptWord3.Size = New System.Drawing.Size(89, 16)
        Me.OptWord3.TabIndex = 3
        Me.OptWord3.TabStop = True
        Me.OptWord3.Text = "RadioButton1"
        Me.OptWord3.UseVisualStyleBackColor = True
        Me.OptWord3.Visible = False
        '
        'OptWord2
        '
        Me.OptWord2.AutoSize = True
        Me.OptWord2.Location = New System.Drawing.Point(3, 31)
        Me.OptWord2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord2.Name = "OptWord2"
        Me.OptWord2.Size = New System.Drawing.Size(89, 16)
        Me.OptWord2.TabIndex = 2
        Me.OptWord2.TabStop = True
        Me.OptWord2.Text = "RadioButton1"
        Me.OptWord2.UseVisualStyleBackColor = True
        Me.OptWord2.Visible = False
        '
        'OptPaper1
        '
        Me.OptPaper1.AutoSize = True
        Me.OptPaper1.Location = New System.Drawing.Point(2, 22)
        Me.OptPaper1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPaper1.Name = "OptPaper1"
        Me.OptPaper1.Size = New System.Drawing.Size(89, 16)
        Me.OptPaper1.TabIndex = 8329
        Me.OptPaper1.TabStop = True
        Me.OptPaper1.Text = "RadioButton1"
        Me.OptPaper1.UseVisualStyleBackColor = True
        Me.OptPaper1.Visible = False
        '
        'OptPaper0
        '
        Me.OptPaper0.AutoSize = True
        Me.OptPaper0.Location = New System.Drawing.Point(17, 9)
        Me.OptPaper0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPaper0.Name = "OptPaper0"
        Me.OptPaper0.Size = New System.Drawing.Size(72, 16)
        Me.OptPaper0.TabIndex = 0
        Me.OptPaper0.TabStop = True
        Me.OptPaper0.Text = "OptPaper0"
        Me.OptPaper0.UseVisualStyleBackColor = True
        Me.OptPaper0.Visible = False
        '
        'FramPaper
        '
        Me.FramPaper.Controls.Add(Me.OptPaper1)
        Me.FramPaper.Controls.Add(Me.OptPaper0)
        Me.FramPaper.Location = New System.Drawing.Point(457, 9)
        Me.FramPaper.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Name = "FramPaper"
        Me.FramPaper.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Size = New System.Drawing.Size(99, 41)
        Me.FramPaper.TabIndex = 15310
        Me.FramPaper.TabStop = False
        Me.FramPaper.Text = "FramPaper"
        Me.FramPaper.Visible = False
        '
        'FramDci
        '
        Me.FramDci.Controls.Add(Me.OptDci5)
        Me.FramDci.Controls.Add(Me.OptDci4)
        Me.FramDci.Controls.Add(Me.OptDci3)
        Me.FramDci.Controls.Add(Me.OptDci2)
        Me.FramDci.Controls.Add(Me.OptDci1)
        Me.FramDci.Controls.Add(Me.OptDci0)
        Me.FramDci.Location = New System.Drawing.Point(638, 231)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 63)
        Me.FramDci.TabIndex = 15313
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
        '
        'OptWord1
        '
        Me.OptWord1.AutoSize = True
        Me.OptWord1.Location = New System.Drawing.Point(2, 29)
        Me.OptWord1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord1.Name = "OptWord1"
        Me.OptWord1.Size = New System.Drawing.Size(89, 16)
        Me.OptWord1.TabIndex = 1
        Me.OptWord1.TabStop = True
        Me.OptWord1.Text = "RadioButton1"
        Me.OptWord1.UseVisualStyleBackColor = True
        Me.OptWord1.Visible = False
        '
        'OptPage2
        '
        Me.OptPage2.AutoSize = True
        Me.OptPage2.Location = New System.Drawing.Point(-1, 30)
        Me.OptPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage2.Name = "OptPage2"
        Me.OptPage2.Size = New System.Drawing.Size(89, 16)
        Me.OptPage2.TabIndex = 2
        Me.OptPage2.TabStop = True
        Me.OptPage2.Text = "RadioButton1"
        Me.OptPage2.UseVisualStyleBackColor = True
        Me.OptPage2.Visible = False
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.ItemHeight = 12
        Me.List1.Location = New System.Drawing.Point(114, 402)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(61, 40)
        Me.List1.TabIndex = 15301
        Me.List1.Visible = False
        '
        'FramPage
        '
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(556, 106)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
        Me.FramPage.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPage.Size = New System.Drawing.Size(92, 45)
        Me.FramPage.TabIndex = 15308
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
        '
        'OptPage1
        '
        Me.OptPage1.AutoSize = True
        Me.OptPage1.Location = New System.Drawing.Point(0, 27)
        Me.OptPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage1.Name = "OptPage1"
        Me.OptPage1.Size = New System.Drawing.Size(89, 16)
        Me.OptPage1.TabIndex = 1
        Me.OptPage1.TabStop = True
        Me.OptPage1.Text = "RadioButton1"
        Me.OptPage1.UseVisualStyleBackColor = True
        Me.OptPage1.Visible = False
        '
        'OptPage0
        '
        Me.OptPage0.AutoSize = True
        Me.OptPage0.Location = New System.Drawing.Point(24, 15)
        Me.OptPage0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage0.Name = "OptPage0"
        Me.OptPage0.Size = New System.Drawing.Size(68, 16)
        Me.OptPage0.TabIndex = 0
        Me.OptPage0.TabStop = True
        Me.OptPage0.Text = "OptPage0"
        Me.OptPage0.UseVisualStyleBackColor = True
        Me.OptPage0.Visible = False
        '
        'FramWord
        '
        Me.FramWord.Controls.Add(Me.OptWord5)
        Me.FramWord.Controls.Add(Me.OptWord4)
        Me.FramWord.Controls.Add(Me.OptWord3)
        Me.FramWord.Controls.Add(Me.OptWord2)
        Me.FramWord.Controls.Add(Me.OptWord1)
        Me.FramWord.Controls.Add(Me.OptWord0)
        Me.FramWord.Location = New System.Drawing.Point(557, 156)
        Me.FramWord.Margin = New System.Windows.Forms.Padding(0)
        Me.FramWord.Name = "FramWord"
        Me.FramWord.Padding = New System.Windows.Forms.Padding(0)
        Me.FramWord.Size = New System.Drawing.Size(100, 49)
        Me.FramWord.TabIndex = 15309
        Me.FramWord.TabStop = False
        Me.FramWord.Text = "FramWord"
        Me.FramWord.Visible = False
        '
        'OptWord0
        '
        Me.OptWord0.AutoSize = True
        Me.OptWord0.Location = New System.Drawing.Point(30, 13)
        Me.OptWord0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord0.Name = "OptWord0"
        Me.OptWord0.Size = New System.Drawing.Size(73, 16)
        Me.OptWord0.TabIndex = 0
        Me.OptWord0.TabStop = True
        Me.OptWord0.Text = "OptWord0"
        Me.OptWord0.UseVisualStyleBackColor = True
        Me.OptWord0.Visible = False
        '
        'FramIndex
        '
        Me.FramIndex.Controls.Add(Me.OptIndex4)
        Me.FramIndex.Controls.Add(Me.OptIndex3)
        Me.FramIndex.Controls.Add(Me.OptIndex2)
        Me.FramIndex.Controls.Add(Me.OptIndex1)
        Me.FramIndex.Controls.Add(Me.OptIndex0)
        Me.FramIndex.Location = New System.Drawing.Point(337, 9)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 15314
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
        Me.OptIndex4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptIndex3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptIndex2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptIndex1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptIndex0.Size = New System.Drawing.Size(73, 16)
        Me.OptIndex0.TabIndex = 0
        Me.OptIndex0.TabStop = True
        Me.OptIndex0.Text = "OptIndex0"
        Me.OptIndex0.UseVisualStyleBackColor = True
        Me.OptIndex0.Visible = False
        '
        'FrameAcnt
        '
        Me.FrameAcnt.Controls.Add(Me.OptAcnt2)
        Me.FrameAcnt.Controls.Add(Me.OptAcnt1)
        Me.FrameAcnt.Location = New System.Drawing.Point(656, 52)
        Me.FrameAcnt.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Name = "FrameAcnt"
        Me.FrameAcnt.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Size = New System.Drawing.Size(93, 45)
        Me.FrameAcnt.TabIndex = 15307
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'OptAcnt2
        '
        Me.OptAcnt2.AutoSize = True
        Me.OptAcnt2.Location = New System.Drawing.Point(-1, 28)
        Me.OptAcnt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt2.Name = "OptAcnt2"
        Me.OptAcnt2.Size = New System.Drawing.Size(89, 16)
        Me.OptAcnt2.TabIndex = 1
        Me.OptAcnt2.TabStop = True
        Me.OptAcnt2.Text = "RadioButton1"
        Me.OptAcnt2.UseVisualStyleBackColor = True
        Me.OptAcnt2.Visible = False
        '
        'OptAcnt1
        '
        Me.OptAcnt1.AutoSize = True
        Me.OptAcnt1.Location = New System.Drawing.Point(27, 15)
        Me.OptAcnt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt1.Name = "OptAcnt1"
        Me.OptAcnt1.Size = New System.Drawing.Size(68, 16)
        Me.OptAcnt1.TabIndex = 0
        Me.OptAcnt1.TabStop = True
        Me.OptAcnt1.Text = "OptAcnt1"
        Me.OptAcnt1.UseVisualStyleBackColor = True
        Me.OptAcnt1.Visible = False
        '
        'FramOmk
        '
        Me.FramOmk.Controls.Add(Me.OptOmk2)
        Me.FramOmk.Controls.Add(Me.OptOmk1)
        Me.FramOmk.Location = New System.Drawing.Point(556, 46)
        Me.FramOmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Name = "FramOmk"
        Me.FramOmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Size = New System.Drawing.Size(86, 46)
        Me.FramOmk.TabIndex = 15306
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
        '
        'OptOmk2
        '
        Me.OptOmk2.AutoSize = True
        Me.OptOmk2.Location = New System.Drawing.Point(-6, 25)
        Me.OptOmk2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptOmk2.Name = "OptOmk2"
        Me.OptOmk2.Size = New System.Drawing.Size(89, 16)
        Me.OptOmk2.TabIndex = 1
        Me.OptOmk2.TabStop = True
        Me.OptOmk2.Text = "RadioButton1"
        Me.OptOmk2.UseVisualStyleBackColor = True
        Me.OptOmk2.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(124, 309)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 15300
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(124, 358)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(51, 38)
        Me.Pic1.TabIndex = 15299
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'PanText3
        '
        Me.PanText3.Location = New System.Drawing.Point(190, 358)
        Me.PanText3.Name = "PanText3"
        Me.PanText3.Size = New System.Drawing.Size(79, 55)
        Me.PanText3.TabIndex = 15298
        Me.PanText3.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(213, 305)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 15297
        Me.DGd3.Visible = False
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(272, 302)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 15296
        Me.DGd1.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(322, 234)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 54)
        Me.FramKind.TabIndex = 15304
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
        Me.Optkind4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptKind3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptKind2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptKind1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptKind0.Size = New System.Drawing.Size(69, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'FramBnd
        '
        Me.FramBnd.Controls.Add(Me.OptBnd2)
        Me.FramBnd.Controls.Add(Me.OptBnd1)
        Me.FramBnd.Location = New System.Drawing.Point(416, 237)
        Me.FramBnd.Margin = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Name = "FramBnd"
        Me.FramBnd.Padding = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Size = New System.Drawing.Size(103, 61)
        Me.FramBnd.TabIndex = 15305
        Me.FramBnd.TabStop = False
        Me.FramBnd.Text = "FramBnd"
        Me.FramBnd.Visible = False
        '
        'OptBnd2
        '
        Me.OptBnd2.AutoSize = True
        Me.OptBnd2.Location = New System.Drawing.Point(5, 39)
        Me.OptBnd2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd2.Name = "OptBnd2"
        Me.OptBnd2.Size = New System.Drawing.Size(89, 16)
        Me.OptBnd2.TabIndex = 1
        Me.OptBnd2.TabStop = True
        Me.OptBnd2.Text = "RadioButton1"
        Me.OptBnd2.UseVisualStyleBackColor = True
        Me.OptBnd2.Visible = False
        '
        'OptBnd1
        '
        Me.OptBnd1.AutoSize = True
        Me.OptBnd1.Location = New System.Drawing.Point(27, 18)
        Me.OptBnd1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd1.Name = "OptBnd1"
        Me.OptBnd1.Size = New System.Drawing.Size(66, 16)
        Me.OptBnd1.TabIndex = 0
        Me.OptBnd1.TabStop = True
        Me.OptBnd1.Text = "OptBnd1"
        Me.OptBnd1.UseVisualStyleBackColor = True
        Me.OptBnd1.Visible = False
        '
        'FramSign
        '
        Me.FramSign.Controls.Add(Me.OptSign1)
        Me.FramSign.Controls.Add(Me.OptSign0)
        Me.FramSign.Location = New System.Drawing.Point(457, 61)
        Me.FramSign.Margin = New System.Windows.Forms.Padding(0)
        Me.FramSign.Name = "FramSign"
        Me.FramSign.Padding = New System.Windows.Forms.Padding(0)
        Me.FramSign.Size = New System.Drawing.Size(97, 44)
        Me.FramSign.TabIndex = 15311
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
        Me.FramSign.Visible = False
        '
        'OptSign1
        '
        Me.OptSign1.AutoSize = True
        Me.OptSign1.Location = New System.Drawing.Point(-1, 26)
        Me.OptSign1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign1.Name = "OptSign1"
        Me.OptSign1.Size = New System.Drawing.Size(89, 16)
        Me.OptSign1.TabIndex = 1
        Me.OptSign1.TabStop = True
        Me.OptSign1.Text = "RadioButton1"
        Me.OptSign1.UseVisualStyleBackColor = True
        Me.OptSign1.Visible = False
        '
        'OptSign0
        '
        Me.OptSign0.AutoSize = True
        Me.OptSign0.Location = New System.Drawing.Point(15, 15)
        Me.OptSign0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign0.Name = "OptSign0"
        Me.OptSign0.Size = New System.Drawing.Size(67, 16)
        Me.OptSign0.TabIndex = 0
        Me.OptSign0.TabStop = True
        Me.OptSign0.Text = "OptSign0"
        Me.OptSign0.UseVisualStyleBackColor = True
        Me.OptSign0.Visible = False
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'OptDes0
        '
        Me.OptDes0.AutoSize = True
        Me.OptDes0.Location = New System.Drawing.Point(21, 12)
        Me.OptDes0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes0.Name = "OptDes0"
        Me.OptDes0.Size = New System.Drawing.Size(63, 16)
        Me.OptDes0.TabIndex = 0
        Me.OptDes0.TabStop = True
        Me.OptDes0.Text = "OptDes0"
        Me.OptDes0.UseVisualStyleBackColor = True
        Me.OptDes0.Visible = False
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
        Me.FramNbr.Location = New System.Drawing.Point(339, 298)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 15302
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
        Me.FramNbr.Visible = False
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
        'List2
        '
        Me.List2.FormattingEnabled = True
        Me.List2.ItemHeight = 12
        Me.List2.Location = New System.Drawing.Point(51, 366)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(57, 40)
        Me.List2.TabIndex = 15315
        Me.List2.Visible = False
        '
        'OptDes3
        '
        Me.OptDes3.AutoSize = True
        Me.OptDes3.Location = New System.Drawing.Point(-3, 27)
        Me.OptDes3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes3.Name = "OptDes3"
        Me.OptDes3.Size = New System.Drawing.Size(89, 16)
        Me.OptDes3.TabIndex = 3
        Me.OptDes3.TabStop = True
        Me.OptDes3.Text = "RadioButton1"
        Me.OptDes3.UseVisualStyleBackColor = True
        Me.OptDes3.Visible = False
        '
        'FramDes
        '
        Me.FramDes.Controls.Add(Me.OptDes3)
        Me.FramDes.Controls.Add(Me.OptDes2)
        Me.FramDes.Controls.Add(Me.OptDes1)
        Me.FramDes.Controls.Add(Me.OptDes0)
        Me.FramDes.Location = New System.Drawing.Point(213, 189)
        Me.FramDes.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDes.Name = "FramDes"
        Me.FramDes.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDes.Size = New System.Drawing.Size(91, 50)
        Me.FramDes.TabIndex = 15303
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'OptDes2
        '
        Me.OptDes2.AutoSize = True
        Me.OptDes2.Location = New System.Drawing.Point(-1, 28)
        Me.OptDes2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes2.Name = "OptDes2"
        Me.OptDes2.Size = New System.Drawing.Size(89, 16)
        Me.OptDes2.TabIndex = 2
        Me.OptDes2.TabStop = True
        Me.OptDes2.Text = "RadioButton1"
        Me.OptDes2.UseVisualStyleBackColor = True
        Me.OptDes2.Visible = False
        '
        'OptDes1
        '
        Me.OptDes1.AutoSize = True
        Me.OptDes1.Location = New System.Drawing.Point(-1, 28)
        Me.OptDes1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes1.Name = "OptDes1"
        Me.OptDes1.Size = New System.Drawing.Size(89, 16)
        Me.OptDes1.TabIndex = 1
        Me.OptDes1.TabStop = True
        Me.OptDes1.Text = "RadioButton1"
        Me.OptDes1.UseVisualStyleBackColor = True
        Me.OptDes1.Visible = False
        '
        'ExpAcntToExcelRt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.FramPiCsRec)
        Me.Controls.Add(Me.FramPaper)
        Me.Controls.Add(Me.FramDci)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.FramPage)
        Me.Controls.Add(Me.FramWord)
        Me.Controls.Add(Me.FramIndex)
        Me.Controls.Add(Me.FrameAcnt)
        Me.Controls.Add(Me.FramOmk)
        Me.Controls.Add(Me.PicItem)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.PanText3)
        Me.Controls.Add(Me.DGd3)
        Me.Controls.Add(Me.DGd1)
        Me.Controls.Add(Me.FramKind)
        Me.Controls.Add(Me.FramBnd)
        Me.Controls.Add(Me.FramSign)
        Me.Controls.Add(Me.FramNbr)
        Me.Controls.Add(Me.List2)
        Me.Controls.Add(Me.FramDes)
        Me.Name = "ExpAcntToExcelRt"
        Me.Text = "ExpAcntToExcelRt"
        Me.FramPiCsRec.ResumeLayout(False)
        Me.FramPiCsRec.PerformLayout()
        Me.FramPaper.ResumeLayout(False)
        Me.FramPaper.PerformLayout()
        Me.FramDci.ResumeLayout(False)
        Me.FramDci.PerformLayout()
        Me.FramPage.ResumeLayout(False)
        Me.FramPage.PerformLayout()
        Me.FramWord.ResumeLayout(False)
        Me.FramWord.PerformLayout()
        Me.FramIndex.ResumeLayout(False)
        Me.FramIndex.PerformLayout()
        Me.FrameAcnt.ResumeLayout(False)
        Me.FrameAcnt.PerformLayout()
        Me.FramOmk.ResumeLayout(False)
        Me.FramOmk.PerformLayout()
        CType(Me.PicItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FramKind.ResumeLayout(False)
        Me.FramKind.PerformLayout()
        Me.FramBnd.ResumeLayout(False)
        Me.FramBnd.PerformLayout()
        Me.FramSign.ResumeLayout(False)
        Me.FramSign.PerformLayout()
        Me.FramNbr.ResumeLayout(False)
        Me.FramNbr.PerformLayout()
        Me.FramDes.ResumeLayout(False)
        Me.FramDes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
