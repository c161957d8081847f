<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PiQtStmOneScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PanelPiQtRcAdAmd = New System.Windows.Forms.Panel()
        Me.PanelPiQtRcChoose = New System.Windows.Forms.Panel()
        Me.DGd2 = New System.Windows.Forms.DataGridView()
        Me.PanelNbrAdd = New System.Windows.Forms.Panel()
        Me.PanelPrcHighLow = New System.Windows.Forms.Panel()
        Me.PanelPiQtItemChoose = New System.Windows.Forms.Panel()
        Me.PanelTextAdAmd = New System.Windows.Forms.Panel()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.PanelCbcinv = New System.Windows.Forms.Panel()
        Me.Text30 = New System.Windows.Forms.TextBox()
        Me.Text31 = New System.Windows.Forms.TextBox()
        Me.Text32 = New System.Windows.Forms.TextBox()
        Me.Text33 = New System.Windows.Forms.TextBox()
        Me.Text34 = New System.Windows.Forms.TextBox()
        Me.Text35 = New System.Windows.Forms.TextBox()
        Me.Text36 = New System.Windows.Forms.TextBox()
        Me.Text37 = New System.Windows.Forms.TextBox()
        Me.Text38 = New System.Windows.Forms.TextBox()
        Me.Text39 = New System.Windows.Forms.TextBox()
        Me.Text310 = New System.Windows.Forms.TextBox()
        Me.Text311 = New System.Windows.Forms.TextBox()
        Me.Text312 = New System.Windows.Forms.TextBox()
        Me.Text313 = New System.Windows.Forms.TextBox()
        Me.Text314 = New System.Windows.Forms.TextBox()
        Me.Text315 = New System.Windows.Forms.TextBox()
        Me.Text316 = New System.Windows.Forms.TextBox()
        Me.Text317 = New System.Windows.Forms.TextBox()
        Me.Text318 = New System.Windows.Forms.TextBox()
        Me.Text319 = New System.Windows.Forms.TextBox()
        Me.Text320 = New System.Windows.Forms.TextBox()
        Me.Text321 = New System.Windows.Forms.TextBox()
        Me.LblExp30 = New System.Windows.Forms.Label()
        Me.LblExp31 = New System.Windows.Forms.Label()
        Me.LblExp32 = New System.Windows.Forms.Label()
        Me.LblExp33 = New System.Windows.Forms.Label()
        Me.LblExp34 = New System.Windows.Forms.Label()
        Me.LblExp35 = New System.Windows.Forms.Label()
        Me.LblExp36 = New System.Windows.Forms.Label()
        Me.LblExp37 = New System.Windows.Forms.Label()
        Me.LblExp38 = New System.Windows.Forms.Label()
        Me.LblExp39 = New System.Windows.Forms.Label()
        Me.LblExp310 = New System.Windows.Forms.Label()
        Me.LblExp311 = New System.Windows.Forms.Label()
        Me.LblExp312 = New System.Windows.Forms.Label()
        Me.LblExp313 = New System.Windows.Forms.Label()
        Me.LblExp314 = New System.Windows.Forms.Label()
        Me.LblExp315 = New System.Windows.Forms.Label()
        Me.LblExp316 = New System.Windows.Forms.Label()
        Me.LblExp317 = New System.Windows.Forms.Label()
        Me.LblExp318 = New System.Windows.Forms.Label()
        Me.LblExp319 = New System.Windows.Forms.Label()
        Me.LblExp320 = New System.Windows.Forms.Label()
        Me.LblExp321 = New System.Windows.Forms.Label()
        Me.Cmd3Save = New System.Windows.Forms.Button()
        Me.Cmd3End = New System.Windows.Forms.Button()
        Me.Cmd3Next = New System.Windows.Forms.Button()
        Me.PanelPiQtRcAdAmd.SuspendLayout()
        Me.PanelPiQtRcChoose.SuspendLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPiQtItemChoose.SuspendLayout()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PanelPiQtRcAdAmd
        '
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Cmd3Next)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Cmd3End)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Cmd3Save)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp321)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp320)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp319)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp318)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp317)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp316)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp315)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp314)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp313)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp312)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp311)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp310)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp39)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp38)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp37)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp36)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp35)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp34)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp33)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp32)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp31)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.LblExp30)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text321)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text320)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text319)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text318)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text317)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text316)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text315)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text314)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text313)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text312)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text311)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text310)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text39)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text38)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text37)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text36)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text35)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text34)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text33)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text32)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text31)
        Me.PanelPiQtRcAdAmd.Controls.Add(Me.Text30)
        Me.PanelPiQtRcAdAmd.Location = New System.Drawing.Point(12, 12)
        Me.PanelPiQtRcAdAmd.Name = "PanelPiQtRcAdAmd"
        Me.PanelPiQtRcAdAmd.Size = New System.Drawing.Size(259, 175)
        Me.PanelPiQtRcAdAmd.TabIndex = 0
        '
        'PanelPiQtRcChoose
        '
        Me.PanelPiQtRcChoose.Controls.Add(Me.DGd2)
        Me.PanelPiQtRcChoose.Location = New System.Drawing.Point(12, 193)
        Me.PanelPiQtRcChoose.Name = "PanelPiQtRcChoose"
        Me.PanelPiQtRcChoose.Size = New System.Drawing.Size(238, 120)
        Me.PanelPiQtRcChoose.TabIndex = 1
        '
        'DGd2
        '
        Me.DGd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd2.Location = New System.Drawing.Point(185, 12)
        Me.DGd2.Name = "DGd2"
        Me.DGd2.RowTemplate.Height = 24
        Me.DGd2.Size = New System.Drawing.Size(52, 40)
        Me.DGd2.TabIndex = 0
        '
        'PanelNbrAdd
        '
        Me.PanelNbrAdd.Location = New System.Drawing.Point(12, 452)
        Me.PanelNbrAdd.Name = "PanelNbrAdd"
        Me.PanelNbrAdd.Size = New System.Drawing.Size(233, 87)
        Me.PanelNbrAdd.TabIndex = 2
        '
        'PanelPrcHighLow
        '
        Me.PanelPrcHighLow.Location = New System.Drawing.Point(27, 319)
        Me.PanelPrcHighLow.Name = "PanelPrcHighLow"
        Me.PanelPrcHighLow.Size = New System.Drawing.Size(210, 113)
        Me.PanelPrcHighLow.TabIndex = 3
        '
        'PanelPiQtItemChoose
        '
        Me.PanelPiQtItemChoose.Controls.Add(Me.DGd1)
        Me.PanelPiQtItemChoose.Location = New System.Drawing.Point(277, 11)
        Me.PanelPiQtItemChoose.Name = "PanelPiQtItemChoose"
        Me.PanelPiQtItemChoose.Size = New System.Drawing.Size(263, 114)
        Me.PanelPiQtItemChoose.TabIndex = 4
        '
        'PanelTextAdAmd
        '
        Me.PanelTextAdAmd.Location = New System.Drawing.Point(278, 161)
        Me.PanelTextAdAmd.Name = "PanelTextAdAmd"
        Me.PanelTextAdAmd.Size = New System.Drawing.Size(280, 191)
        Me.PanelTextAdAmd.TabIndex = 5
        '
        'DGd1
        '
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(206, 11)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(56, 54)
        Me.DGd1.TabIndex = 0
        '
        'PanelCbcinv
        '
        Me.PanelCbcinv.Location = New System.Drawing.Point(278, 375)
        Me.PanelCbcinv.Name = "PanelCbcinv"
        Me.PanelCbcinv.Size = New System.Drawing.Size(279, 105)
        Me.PanelCbcinv.TabIndex = 6
        '
        'Text30
        '
        Me.Text30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text30.Location = New System.Drawing.Point(211, 10)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(45, 22)
        Me.Text30.TabIndex = 0
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text31
        '
        Me.Text31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text31.Location = New System.Drawing.Point(107, 76)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(45, 22)
        Me.Text31.TabIndex = 1
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text32
        '
        Me.Text32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text32.Location = New System.Drawing.Point(115, 84)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(45, 22)
        Me.Text32.TabIndex = 2
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text33
        '
        Me.Text33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text33.Location = New System.Drawing.Point(123, 92)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(45, 22)
        Me.Text33.TabIndex = 3
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text34
        '
        Me.Text34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text34.Location = New System.Drawing.Point(131, 100)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(45, 22)
        Me.Text34.TabIndex = 4
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text35
        '
        Me.Text35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text35.Location = New System.Drawing.Point(139, 108)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(45, 22)
        Me.Text35.TabIndex = 5
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text36
        '
        Me.Text36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text36.Location = New System.Drawing.Point(147, 116)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(45, 22)
        Me.Text36.TabIndex = 6
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text37
        '
        Me.Text37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text37.Location = New System.Drawing.Point(155, 124)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(45, 22)
        Me.Text37.TabIndex = 7
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text38
        '
        Me.Text38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text38.Location = New System.Drawing.Point(163, 132)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(45, 22)
        Me.Text38.TabIndex = 8
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text39
        '
        Me.Text39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text39.Location = New System.Drawing.Point(171, 140)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(45, 22)
        Me.Text39.TabIndex = 9
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text310
        '
        Me.Text310.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text310.Location = New System.Drawing.Point(179, 148)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(45, 22)
        Me.Text310.TabIndex = 10
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text311
        '
        Me.Text311.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text311.Location = New System.Drawing.Point(187, 156)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(45, 22)
        Me.Text311.TabIndex = 11
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text312
        '
        Me.Text312.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text312.Location = New System.Drawing.Point(195, 164)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(45, 22)
        Me.Text312.TabIndex = 12
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text313
        '
        Me.Text313.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text313.Location = New System.Drawing.Point(0, 0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(45, 22)
        Me.Text313.TabIndex = 13
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text314
        '
        Me.Text314.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text314.Location = New System.Drawing.Point(8, 8)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(45, 22)
        Me.Text314.TabIndex = 14
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text315
        '
        Me.Text315.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text315.Location = New System.Drawing.Point(16, 16)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(45, 22)
        Me.Text315.TabIndex = 15
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text316
        '
        Me.Text316.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text316.Location = New System.Drawing.Point(24, 24)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(45, 22)
        Me.Text316.TabIndex = 16
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text317
        '
        Me.Text317.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text317.Location = New System.Drawing.Point(32, 32)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(45, 22)
        Me.Text317.TabIndex = 17
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text318
        '
        Me.Text318.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text318.Location = New System.Drawing.Point(40, 40)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(45, 22)
        Me.Text318.TabIndex = 18
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text319
        '
        Me.Text319.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text319.Location = New System.Drawing.Point(48, 48)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(45, 22)
        Me.Text319.TabIndex = 19
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text320
        '
        Me.Text320.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text320.Location = New System.Drawing.Point(56, 56)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(45, 22)
        Me.Text320.TabIndex = 20
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text321
        '
        Me.Text321.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text321.Location = New System.Drawing.Point(64, 64)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(45, 22)
        Me.Text321.TabIndex = 21
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'LblExp30
        '
        Me.LblExp30.AutoSize = True
        Me.LblExp30.Location = New System.Drawing.Point(156, 10)
        Me.LblExp30.Name = "LblExp30"
        Me.LblExp30.Size = New System.Drawing.Size(52, 12)
        Me.LblExp30.TabIndex = 22
        Me.LblExp30.Text = "LblExp30"
        Me.LblExp30.Visible = False
        '
        'LblExp31
        '
        Me.LblExp31.AutoSize = True
        Me.LblExp31.Location = New System.Drawing.Point(111, 81)
        Me.LblExp31.Name = "LblExp31"
        Me.LblExp31.Size = New System.Drawing.Size(37, 12)
        Me.LblExp31.TabIndex = 23
        Me.LblExp31.Text = "Label1"
        Me.LblExp31.Visible = False
        '
        'LblExp32
        '
        Me.LblExp32.AutoSize = True
        Me.LblExp32.Location = New System.Drawing.Point(119, 89)
        Me.LblExp32.Name = "LblExp32"
        Me.LblExp32.Size = New System.Drawing.Size(37, 12)
        Me.LblExp32.TabIndex = 24
        Me.LblExp32.Text = "Label1"
        Me.LblExp32.Visible = False
        '
        'LblExp33
        '
        Me.LblExp33.AutoSize = True
        Me.LblExp33.Location = New System.Drawing.Point(127, 97)
        Me.LblExp33.Name = "LblExp33"
        Me.LblExp33.Size = New System.Drawing.Size(37, 12)
        Me.LblExp33.TabIndex = 25
        Me.LblExp33.Text = "Label1"
        Me.LblExp33.Visible = False
        '
        'LblExp34
        '
        Me.LblExp34.AutoSize = True
        Me.LblExp34.Location = New System.Drawing.Point(135, 105)
        Me.LblExp34.Name = "LblExp34"
        Me.LblExp34.Size = New System.Drawing.Size(37, 12)
        Me.LblExp34.TabIndex = 26
        Me.LblExp34.Text = "Label1"
        Me.LblExp34.Visible = False
        '
        'LblExp35
        '
        Me.LblExp35.AutoSize = True
        Me.LblExp35.Location = New System.Drawing.Point(143, 113)
        Me.LblExp35.Name = "LblExp35"
        Me.LblExp35.Size = New System.Drawing.Size(37, 12)
        Me.LblExp35.TabIndex = 27
        Me.LblExp35.Text = "Label1"
        Me.LblExp35.Visible = False
        '
        'LblExp36
        '
        Me.LblExp36.AutoSize = True
        Me.LblExp36.Location = New System.Drawing.Point(151, 121)
        Me.LblExp36.Name = "LblExp36"
        Me.LblExp36.Size = New System.Drawing.Size(37, 12)
        Me.LblExp36.TabIndex = 28
        Me.LblExp36.Text = "Label1"
        Me.LblExp36.Visible = False
        '
        'LblExp37
        '
        Me.LblExp37.AutoSize = True
        Me.LblExp37.Location = New System.Drawing.Point(159, 129)
        Me.LblExp37.Name = "LblExp37"
        Me.LblExp37.Size = New System.Drawing.Size(37, 12)
        Me.LblExp37.TabIndex = 29
        Me.LblExp37.Text = "Label1"
        Me.LblExp37.Visible = False
        '
        'LblExp38
        '
        Me.LblExp38.AutoSize = True
        Me.LblExp38.Location = New System.Drawing.Point(167, 137)
        Me.LblExp38.Name = "LblExp38"
        Me.LblExp38.Size = New System.Drawing.Size(37, 12)
        Me.LblExp38.TabIndex = 30
        Me.LblExp38.Text = "Label1"
        Me.LblExp38.Visible = False
        '
        'LblExp39
        '
        Me.LblExp39.AutoSize = True
        Me.LblExp39.Location = New System.Drawing.Point(175, 145)
        Me.LblExp39.Name = "LblExp39"
        Me.LblExp39.Size = New System.Drawing.Size(37, 12)
        Me.LblExp39.TabIndex = 31
        Me.LblExp39.Text = "Label1"
        Me.LblExp39.Visible = False
        '
        'LblExp310
        '
        Me.LblExp310.AutoSize = True
        Me.LblExp310.Location = New System.Drawing.Point(183, 153)
        Me.LblExp310.Name = "LblExp310"
        Me.LblExp310.Size = New System.Drawing.Size(37, 12)
        Me.LblExp310.TabIndex = 32
        Me.LblExp310.Text = "Label1"
        Me.LblExp310.Visible = False
        '
        'LblExp311
        '
        Me.LblExp311.AutoSize = True
        Me.LblExp311.Location = New System.Drawing.Point(191, 161)
        Me.LblExp311.Name = "LblExp311"
        Me.LblExp311.Size = New System.Drawing.Size(37, 12)
        Me.LblExp311.TabIndex = 33
        Me.LblExp311.Text = "Label1"
        Me.LblExp311.Visible = False
        '
        'LblExp312
        '
        Me.LblExp312.AutoSize = True
        Me.LblExp312.Location = New System.Drawing.Point(0, 0)
        Me.LblExp312.Name = "LblExp312"
        Me.LblExp312.Size = New System.Drawing.Size(37, 12)
        Me.LblExp312.TabIndex = 34
        Me.LblExp312.Text = "Label1"
        Me.LblExp312.Visible = False
        '
        'LblExp313
        '
        Me.LblExp313.AutoSize = True
        Me.LblExp313.Location = New System.Drawing.Point(8, 8)
        Me.LblExp313.Name = "LblExp313"
        Me.LblExp313.Size = New System.Drawing.Size(37, 12)
        Me.LblExp313.TabIndex = 35
        Me.LblExp313.Text = "Label1"
        Me.LblExp313.Visible = False
        '
        'LblExp314
        '
        Me.LblExp314.AutoSize = True
        Me.LblExp314.Location = New System.Drawing.Point(16, 16)
        Me.LblExp314.Name = "LblExp314"
        Me.LblExp314.Size = New System.Drawing.Size(37, 12)
        Me.LblExp314.TabIndex = 36
        Me.LblExp314.Text = "Label1"
        Me.LblExp314.Visible = False
        '
        'LblExp315
        '
        Me.LblExp315.AutoSize = True
        Me.LblExp315.Location = New System.Drawing.Point(24, 24)
        Me.LblExp315.Name = "LblExp315"
        Me.LblExp315.Size = New System.Drawing.Size(37, 12)
        Me.LblExp315.TabIndex = 37
        Me.LblExp315.Text = "Label1"
        Me.LblExp315.Visible = False
        '
        'LblExp316
        '
        Me.LblExp316.AutoSize = True
        Me.LblExp316.Location = New System.Drawing.Point(32, 32)
        Me.LblExp316.Name = "LblExp316"
        Me.LblExp316.Size = New System.Drawing.Size(37, 12)
        Me.LblExp316.TabIndex = 38
        Me.LblExp316.Text = "Label1"
        Me.LblExp316.Visible = False
        '
        'LblExp317
        '
        Me.LblExp317.AutoSize = True
        Me.LblExp317.Location = New System.Drawing.Point(40, 40)
        Me.LblExp317.Name = "LblExp317"
        Me.LblExp317.Size = New System.Drawing.Size(37, 12)
        Me.LblExp317.TabIndex = 39
        Me.LblExp317.Text = "Label1"
        Me.LblExp317.Visible = False
        '
        'LblExp318
        '
        Me.LblExp318.AutoSize = True
        Me.LblExp318.Location = New System.Drawing.Point(48, 48)
        Me.LblExp318.Name = "LblExp318"
        Me.LblExp318.Size = New System.Drawing.Size(37, 12)
        Me.LblExp318.TabIndex = 40
        Me.LblExp318.Text = "Label1"
        Me.LblExp318.Visible = False
        '
        'LblExp319
        '
        Me.LblExp319.AutoSize = True
        Me.LblExp319.Location = New System.Drawing.Point(56, 56)
        Me.LblExp319.Name = "LblExp319"
        Me.LblExp319.Size = New System.Drawing.Size(37, 12)
        Me.LblExp319.TabIndex = 41
        Me.LblExp319.Text = "Label1"
        Me.LblExp319.Visible = False
        '
        'LblExp320
        '
        Me.LblExp320.AutoSize = True
        Me.LblExp320.Location = New System.Drawing.Point(64, 64)
        Me.LblExp320.Name = "LblExp320"
        Me.LblExp320.Size = New System.Drawing.Size(37, 12)
        Me.LblExp320.TabIndex = 42
        Me.LblExp320.Text = "Label1"
        Me.LblExp320.Visible = False
        '
        'LblExp321
        '
        Me.LblExp321.AutoSize = True
        Me.LblExp321.Location = New System.Drawing.Point(72, 72)
        Me.LblExp321.Name = "LblExp321"
        Me.LblExp321.Size = New System.Drawing.Size(37, 12)
        Me.LblExp321.TabIndex = 43
        Me.LblExp321.Text = "Label1"
        Me.LblExp321.Visible = False
        '
        'Cmd3Save
        '
        Me.Cmd3Save.Location = New System.Drawing.Point(0, 94)
        Me.Cmd3Save.Name = "Cmd3Save"
        Me.Cmd3Save.Size = New System.Drawing.Size(75, 23)
        Me.Cmd3Save.TabIndex = 44
        Me.Cmd3Save.Text = "Cmd3Save"
        Me.Cmd3Save.UseVisualStyleBackColor = True
        '
        'Cmd3End
        '
        Me.Cmd3End.Location = New System.Drawing.Point(0, 113)
        Me.Cmd3End.Name = "Cmd3End"
        Me.Cmd3End.Size = New System.Drawing.Size(75, 23)
        Me.Cmd3End.TabIndex = 45
        Me.Cmd3End.Text = "Cmd3End"
        Me.Cmd3End.UseVisualStyleBackColor = True
        Me.Cmd3End.Visible = False
        '
        'Cmd3Next
        '
        Me.Cmd3Next.Location = New System.Drawing.Point(0, 137)
        Me.Cmd3Next.Name = "Cmd3Next"
        Me.Cmd3Next.Size = New System.Drawing.Size(75, 23)
        Me.Cmd3Next.TabIndex = 46
        Me.Cmd3Next.Text = "Cmd3Next"
        Me.Cmd3Next.UseVisualStyleBackColor = True
        '
        'PiQtStmOneScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 641)
        Me.Controls.Add(Me.PanelCbcinv)
        Me.Controls.Add(Me.PanelTextAdAmd)
        Me.Controls.Add(Me.PanelPiQtItemChoose)
        Me.Controls.Add(Me.PanelPrcHighLow)
        Me.Controls.Add(Me.PanelNbrAdd)
        Me.Controls.Add(Me.PanelPiQtRcChoose)
        Me.Controls.Add(Me.PanelPiQtRcAdAmd)
        Me.Name = "PiQtStmOneScreen"
        Me.Text = "PiQtStmOneScreen"
        Me.PanelPiQtRcAdAmd.ResumeLayout(False)
        Me.PanelPiQtRcAdAmd.PerformLayout()
        Me.PanelPiQtRcChoose.ResumeLayout(False)
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPiQtItemChoose.ResumeLayout(False)
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PanelPiQtRcAdAmd As System.Windows.Forms.Panel
    Friend WithEvents PanelPiQtRcChoose As System.Windows.Forms.Panel
    Friend WithEvents DGd2 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelNbrAdd As System.Windows.Forms.Panel
    Friend WithEvents PanelPrcHighLow As System.Windows.Forms.Panel
    Friend WithEvents PanelPiQtItemChoose As System.Windows.Forms.Panel
    Friend WithEvents PanelTextAdAmd As System.Windows.Forms.Panel
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelCbcinv As System.Windows.Forms.Panel
    Friend WithEvents Text311 As System.Windows.Forms.TextBox
    Friend WithEvents Text310 As System.Windows.Forms.TextBox
    Friend WithEvents Text39 As System.Windows.Forms.TextBox
    Friend WithEvents Text38 As System.Windows.Forms.TextBox
    Friend WithEvents Text37 As System.Windows.Forms.TextBox
    Friend WithEvents Text36 As System.Windows.Forms.TextBox
    Friend WithEvents Text35 As System.Windows.Forms.TextBox
    Friend WithEvents Text34 As System.Windows.Forms.TextBox
    Friend WithEvents Text33 As System.Windows.Forms.TextBox
    Friend WithEvents Text32 As System.Windows.Forms.TextBox
    Friend WithEvents Text31 As System.Windows.Forms.TextBox
    Friend WithEvents Text30 As System.Windows.Forms.TextBox
    Friend WithEvents Text321 As System.Windows.Forms.TextBox
    Friend WithEvents Text320 As System.Windows.Forms.TextBox
    Friend WithEvents Text319 As System.Windows.Forms.TextBox
    Friend WithEvents Text318 As System.Windows.Forms.TextBox
    Friend WithEvents Text317 As System.Windows.Forms.TextBox
    Friend WithEvents Text316 As System.Windows.Forms.TextBox
    Friend WithEvents Text315 As System.Windows.Forms.TextBox
    Friend WithEvents Text314 As System.Windows.Forms.TextBox
    Friend WithEvents Text313 As System.Windows.Forms.TextBox
    Friend WithEvents Text312 As System.Windows.Forms.TextBox
    Friend WithEvents LblExp30 As System.Windows.Forms.Label
    Friend WithEvents LblExp34 As System.Windows.Forms.Label
    Friend WithEvents LblExp33 As System.Windows.Forms.Label
    Friend WithEvents LblExp32 As System.Windows.Forms.Label
    Friend WithEvents LblExp31 As System.Windows.Forms.Label
    Friend WithEvents LblExp321 As System.Windows.Forms.Label
    Friend WithEvents LblExp320 As System.Windows.Forms.Label
    Friend WithEvents LblExp319 As System.Windows.Forms.Label
    Friend WithEvents LblExp318 As System.Windows.Forms.Label
    Friend WithEvents LblExp317 As System.Windows.Forms.Label
    Friend WithEvents LblExp316 As System.Windows.Forms.Label
    Friend WithEvents LblExp315 As System.Windows.Forms.Label
    Friend WithEvents LblExp314 As System.Windows.Forms.Label
    Friend WithEvents LblExp313 As System.Windows.Forms.Label
    Friend WithEvents LblExp312 As System.Windows.Forms.Label
    Friend WithEvents LblExp311 As System.Windows.Forms.Label
    Friend WithEvents LblExp310 As System.Windows.Forms.Label
    Friend WithEvents LblExp39 As System.Windows.Forms.Label
    Friend WithEvents LblExp38 As System.Windows.Forms.Label
    Friend WithEvents LblExp37 As System.Windows.Forms.Label
    Friend WithEvents LblExp36 As System.Windows.Forms.Label
    Friend WithEvents LblExp35 As System.Windows.Forms.Label
    Friend WithEvents Cmd3Save As System.Windows.Forms.Button
    Friend WithEvents Cmd3End As System.Windows.Forms.Button
    Friend WithEvents Cmd3Next As System.Windows.Forms.Button
End Class
