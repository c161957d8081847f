Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.Text830.Size = New System.Drawing.Size(58, 22)
        Me.Text830.TabIndex = 16676
        Me.Text830.Text = "TextBox1"
        Me.Text830.Visible = False
        '
        'Text829
        '
        Me.Text829.Location = New System.Drawing.Point(702, 688)
        Me.Text829.Margin = New System.Windows.Forms.Padding(0)
        Me.Text829.Name = "Text829"
        Me.Text829.Size = New System.Drawing.Size(58, 22)
        Me.Text829.TabIndex = 16675
        Me.Text829.Text = "TextBox1"
        Me.Text829.Visible = False
        '
        'Text828
        '
        Me.Text828.Location = New System.Drawing.Point(694, 680)
        Me.Text828.Margin = New System.Windows.Forms.Padding(0)
        Me.Text828.Name = "Text828"
        Me.Text828.Size = New System.Drawing.Size(58, 22)
        Me.Text828.TabIndex = 16674
        Me.Text828.Text = "TextBox1"
        Me.Text828.Visible = False
        '
        'Text827
        '
        Me.Text827.Location = New System.Drawing.Point(686, 672)
        Me.Text827.Margin = New System.Windows.Forms.Padding(0)
        Me.Text827.Name = "Text827"
        Me.Text827.Size = New System.Drawing.Size(58, 22)
        Me.Text827.TabIndex = 16673
        Me.Text827.Text = "TextBox1"
        Me.Text827.Visible = False
        '
        'Text826
        '
        Me.Text826.Location = New System.Drawing.Point(678, 664)
        Me.Text826.Margin = New System.Windows.Forms.Padding(0)
        Me.Text826.Name = "Text826"
        Me.Text826.Size = New System.Drawing.Size(58, 22)
        Me.Text826.TabIndex = 16672
        Me.Text826.Text = "TextBox1"
        Me.Text826.Visible = False
        '
        'Text825
        '
        Me.Text825.Location = New System.Drawing.Point(670, 656)
        Me.Text825.Margin = New System.Windows.Forms.Padding(0)
        Me.Text825.Name = "Text825"
        Me.Text825.Size = New System.Drawing.Size(58, 22)
        Me.Text825.TabIndex = 16671
        Me.Text825.Text = "TextBox1"
        Me.Text825.Visible = False
        '
        'Text824
        '
        Me.Text824.Location = New System.Drawing.Point(662, 648)
        Me.Text824.Margin = New System.Windows.Forms.Padding(0)
        Me.Text824.Name = "Text824"
        Me.Text824.Size = New System.Drawing.Size(58, 22)
        Me.Text824.TabIndex = 16670
        Me.Text824.Text = "TextBox1"
        Me.Text824.Visible = False
        '
        'Text823
        '
        Me.Text823.Location = New System.Drawing.Point(654, 640)
        Me.Text823.Margin = New System.Windows.Forms.Padding(0)
        Me.Text823.Name = "Text823"
        Me.Text823.Size = New System.Drawing.Size(58, 22)
        Me.Text823.TabIndex = 16669
        Me.Text823.Text = "TextBox1"
        Me.Text823.Visible = False
        '
        'Text822
        '
        Me.Text822.Location = New System.Drawing.Point(646, 632)
        Me.Text822.Margin = New System.Windows.Forms.Padding(0)
        Me.Text822.Name = "Text822"
        Me.Text822.Size = New System.Drawing.Size(58, 22)
        Me.Text822.TabIndex = 16668
        Me.Text822.Text = "TextBox1"
        Me.Text822.Visible = False
        '
        'CmdSameNo1
        '
        Me.CmdSameNo1.Location = New System.Drawing.Point(349, 336)
        Me.CmdSameNo1.Name = "CmdSameNo1"
        Me.CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo1.TabIndex = 16667
        Me.CmdSameNo1.Text = "Button1"
        Me.CmdSameNo1.UseVisualStyleBackColor = True
        Me.CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        Me.CmdSameNo0.Location = New System.Drawing.Point(386, 279)
        Me.CmdSameNo0.Name = "CmdSameNo0"
        Me.CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo0.TabIndex = 16666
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
        Me.FramDes.Location = New System.Drawing.Point(8, 175)
        Me.FramDes.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDes.Name = "FramDes"
        Me.FramDes.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDes.Size = New System.Drawing.Size(91, 50)
        Me.FramDes.TabIndex = 15794
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(362, 347)
        Me.Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(51, 20)
        Me.Cmd23.TabIndex = 16613
        Me.Cmd23.Text = "Button1"
        Me.Cmd23.UseVisualStyleBackColor = True
        Me.Cmd23.Visible = False
        '
        'Cmd22
        '
        Me.Cmd22.Location = New System.Drawing.Point(354, 339)
        Me.Cmd22.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd22.Name = "Cmd22"
        Me.Cmd22.Size = New System.Drawing.Size(51, 20)
        Me.Cmd22.TabIndex = 16612
        Me.Cmd22.Text = "Button1"
        Me.Cmd22.UseVisualStyleBackColor = True
        Me.Cmd22.Visible = False
        '
        'Cmd21
        '
        Me.Cmd21.Location = New System.Drawing.Point(346, 331)
        Me.Cmd21.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd21.Name = "Cmd21"
        Me.Cmd21.Size = New System.Drawing.Size(51, 20)
        Me.Cmd21.TabIndex = 16611
        Me.Cmd21.Text = "Button1"
        Me.Cmd21.UseVisualStyleBackColor = True
        Me.Cmd21.Visible = False
        '
        'Cmd20
        '
        Me.Cmd20.Location = New System.Drawing.Point(452, 102)
        Me.Cmd20.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd20.Name = "Cmd20"
        Me.Cmd20.Size = New System.Drawing.Size(51, 20)
        Me.Cmd20.TabIndex = 16610
        Me.Cmd20.Text = "Cmd20"
        Me.Cmd20.UseVisualStyleBackColor = True
        Me.Cmd20.Visible = False
        '
        'CmdToWord
        '
        Me.CmdToWord.Location = New System.Drawing.Point(154, 338)
        Me.CmdToWord.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdToWord.Name = "CmdToWord"
        Me.CmdToWord.Size = New System.Drawing.Size(68, 20)
        Me.CmdToWord.TabIndex = 16609
        Me.CmdToWord.Text = "CmdToWord"
        Me.CmdToWord.UseVisualStyleBackColor = True
        Me.CmdToWord.Visible = False
        '
        'FramPiCsRec
        '
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec2)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec1)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec0)
        Me.FramPiCsRec.Location = New System.Drawing.Point(639, 403)
        Me.FramPiCsRec.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Name = "FramPiCsRec"
        Me.FramPiCsRec.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Size = New System.Drawing.Size(93, 46)
        Me.FramPiCsRec.TabIndex = 16608
        Me.FramPiCsRec.TabStop = False
        Me.FramPiCsRec.Text = "FramPiCsRec"
        Me.FramPiCsRec.Visible = False
        '
        'FramVer
        '
        Me.FramVer.Controls.Add(Me.OptVer1)
        Me.FramVer.Controls.Add(Me.OptVer0)
        Me.FramVer.Location = New System.Drawing.Point(532, 405)
        Me.FramVer.Margin = New System.Windows.Forms.Padding(0)
        Me.FramVer.Name = "FramVer"
        Me.FramVer.Padding = New System.Windows.Forms.Padding(0)
        Me.FramVer.Size = New System.Drawing.Size(100, 39)
        Me.FramVer.TabIndex = 16607
        Me.FramVer.TabStop = False
        Me.FramVer.Text = "FramVer"
        Me.FramVer.Visible = False
        '
        'Label477
        '
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(-11, -25)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(37, 12)
        Me.Label477.TabIndex = 16499
        Me.Label477.Text = "Label1"
        Me.Label477.Visible = False
        '
        'Label475
        '
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(-11, -25)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(37, 12)
        Me.Label475.TabIndex = 16497
        Me.Label475.Text = "Label1"
        Me.Label475.Visible = False
        '
        'Label474
        '
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(-11, -25)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(37, 12)
        Me.Label474.TabIndex = 16496
        Me.Label474.Text = "Label1"
        Me.Label474.Visible = False
        '
        'Label473
        '
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(-11, -25)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(37, 12)
        Me.Label473.TabIndex = 16495
        Me.Label473.Text = "Label1"
        Me.Label473.Visible = False
        '
        'Label472
        '
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(-11, -25)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(37, 12)
        Me.Label472.TabIndex = 16494
        Me.Label472.Text = "Label1"
        Me.Label472.Visible = False
        '
        'Label471
        '
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(-11, -25)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(37, 12)
        Me.Label471.TabIndex = 16493
        Me.Label471.Text = "Label1"
        Me.Label471.Visible = False
        '
        'Label470
        '
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(-11, -25)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(37, 12)
        Me.Label470.TabIndex = 16492
        Me.Label470.Text = "Label1"
        Me.Label470.Visible = False
        '
        'Label469
        '
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(-11, -25)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(37, 12)
        Me.Label469.TabIndex = 16491
        Me.Label469.Text = "Label1"
        Me.Label469.Visible = False
        '
        'Label476
        '
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(-11, -25)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(37, 12)
        Me.Label476.TabIndex = 16498
        Me.Label476.Text = "Label1"
        Me.Label476.Visible = False
        '
        'Label468
        '
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(-11, -25)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(37, 12)
        Me.Label468.TabIndex = 16490
        Me.Label468.Text = "Label1"
        Me.Label468.Visible = False
        '
        'Label467
        '
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(-11, -25)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(37, 12)
        Me.Label467.TabIndex = 16489
        Me.Label467.Text = "Label1"
        Me.Label467.Visible = False
        '
        'Label466
        '
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(-11, -25)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(37, 12)
        Me.Label466.TabIndex = 16488
        Me.Label466.Text = "Label1"
        Me.Label466.Visible = False
        '
        'Label465
        '
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(-11, -25)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(37, 12)
        Me.Label465.TabIndex = 16487
        Me.Label465.Text = "Label1"
        Me.Label465.Visible = False
        '
        'Label464
        '
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(-11, -25)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(37, 12)
        Me.Label464.TabIndex = 16486
        Me.Label464.Text = "Label1"
        Me.Label464.Visible = False
        '
        'Label463
        '
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(-11, -25)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(37, 12)
        Me.Label463.TabIndex = 16485
        Me.Label463.Text = "Label1"
        Me.Label463.Visible = False
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(-11, -25)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(37, 12)
        Me.Label462.TabIndex = 16484
        Me.Label462.Text = "Label1"
        Me.Label462.Visible = False
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(-11, -25)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(37, 12)
        Me.Label461.TabIndex = 16483
        Me.Label461.Text = "Label1"
        Me.Label461.Visible = False
        '
        'Label460
        '
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(-11, -25)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(37, 12)
        Me.Label460.TabIndex = 16482
        Me.Label460.Text = "Label1"
        Me.Label460.Visible = False
        '
        'Label459
        '
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(-11, -25)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(37, 12)
        Me.Label459.TabIndex = 16481
        Me.Label459.Text = "Label1"
        Me.Label459.Visible = False
        '
        'Label458
        '
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(-11, -25)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(37, 12)
        Me.Label458.TabIndex = 16480
        Me.Label458.Text = "Label1"
        Me.Label458.Visible = False
        '
        'Label457
        '
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(-11, -25)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(37, 12)
        Me.Label457.TabIndex = 16479
        Me.Label457.Text = "Label1"
        Me.Label457.Visible = False
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(-11, -25)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(37, 12)
        Me.Label456.TabIndex = 16478
        Me.Label456.Text = "Label1"
        Me.Label456.Visible = False
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(-11, -25)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(37, 12)
        Me.Label455.TabIndex = 16477
        Me.Label455.Text = "Label1"
        Me.Label455.Visible = False
        '
        'Label454
        '
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(-11, -25)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(37, 12)
        Me.Label454.TabIndex = 16476
        Me.Label454.Text = "Label1"
        Me.Label454.Visible = False
        '
        'Label453
        '
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(-11, -25)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(37, 12)
        Me.Label453.TabIndex = 16475
        Me.Label453.Text = "Label1"
        Me.Label453.Visible = False
        '
        'Label452
        '
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(-11, -25)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(37, 12)
        Me.Label452.TabIndex = 16474
        Me.Label452.Text = "Label1"
        Me.Label452.Visible = False
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(-11, -25)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(37, 12)
        Me.Label451.TabIndex = 16473
        Me.Label451.Text = "Label1"
        Me.Label451.Visible = False
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(-11, -25)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(37, 12)
        Me.Label450.TabIndex = 16472
        Me.Label450.Text = "Label1"
        Me.Label450.Visible = False
        '
        'Label439
        '
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(-11, -25)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(37, 12)
        Me.Label439.TabIndex = 16471
        Me.Label439.Text = "Label1"
        Me.Label439.Visible = False
        '
        'Label438
        '
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(-11, -25)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(37, 12)
        Me.Label438.TabIndex = 16470
        Me.Label438.Text = "Label1"
        Me.Label438.Visible = False
        '
        'Label437
        '
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(-11, -25)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(37, 12)
        Me.Label437.TabIndex = 16469
        Me.Label437.Text = "Label1"
        Me.Label437.Visible = False
        '
        'Label436
        '
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(-11, -25)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(37, 12)
        Me.Label436.TabIndex = 16468
        Me.Label436.Text = "Label1"
        Me.Label436.Visible = False
        '
        'Label435
        '
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(-11, -25)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(37, 12)
        Me.Label435.TabIndex = 16467
        Me.Label435.Text = "Label1"
        Me.Label435.Visible = False
        '
        'Label434
        '
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(-11, -25)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(37, 12)
        Me.Label434.TabIndex = 16466
        Me.Label434.Text = "Label1"
        Me.Label434.Visible = False
        '
        'Label433
        '
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(-11, -25)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(37, 12)
        Me.Label433.TabIndex = 16465
        Me.Label433.Text = "Label1"
        Me.Label433.Visible = False
        '
        'Label432
        '
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(-11, -25)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(37, 12)
        Me.Label432.TabIndex = 16464
        Me.Label432.Text = "Label1"
        Me.Label432.Visible = False
        '
        'Label431
        '
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(-11, -25)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(37, 12)
        Me.Label431.TabIndex = 16463
        Me.Label431.Text = "Label1"
        Me.Label431.Visible = False
        '
        'Label430
        '
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(-11, -25)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(37, 12)
        Me.Label430.TabIndex = 16462
        Me.Label430.Text = "Label1"
        Me.Label430.Visible = False
        '
        'Label429
        '
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(-11, -25)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(37, 12)
        Me.Label429.TabIndex = 16461
        Me.Label429.Text = "Label1"
        Me.Label429.Visible = False
        '
        'Label428
        '
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(-11, -25)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(37, 12)
        Me.Label428.TabIndex = 16460
        Me.Label428.Text = "Label1"
        Me.Label428.Visible = False
        '
        'Label427
        '
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(-11, -25)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(37, 12)
        Me.Label427.TabIndex = 16459
        Me.Label427.Text = "Label1"
        Me.Label427.Visible = False
        '
        'Label426
        '
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(-11, -25)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(37, 12)
        Me.Label426.TabIndex = 16458
        Me.Label426.Text = "Label1"
        Me.Label426.Visible = False
        '
        'Label422
        '
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(-11, -25)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(37, 12)
        Me.Label422.TabIndex = 16454
        Me.Label422.Text = "Label1"
        Me.Label422.Visible = False
        '
        'Label421
        '
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(-11, -25)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(37, 12)
        Me.Label421.TabIndex = 16453
        Me.Label421.Text = "Label1"
        Me.Label421.Visible = False
        '
        'Label420
        '
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(-11, -25)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(37, 12)
        Me.Label420.TabIndex = 16452
        Me.Label420.Text = "Label1"
        Me.Label420.Visible = False
        '
        'Label419
        '
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(-11, -25)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(37, 12)
        Me.Label419.TabIndex = 16451
        Me.Label419.Text = "Label1"
        Me.Label419.Visible = False
        '
        'Label425
        '
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(-11, -25)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(37, 12)
        Me.Label425.TabIndex = 16457
        Me.Label425.Text = "Label1"
        Me.Label425.Visible = False
        '
        'Label424
        '
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(-11, -25)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(37, 12)
        Me.Label424.TabIndex = 16456
        Me.Label424.Text = "Label1"
        Me.Label424.Visible = False
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(-11, -25)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(37, 12)
        Me.Label423.TabIndex = 16455
        Me.Label423.Text = "Label1"
        Me.Label423.Visible = False
        '
        'Label418
        '
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(-11, -25)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(37, 12)
        Me.Label418.TabIndex = 16450
        Me.Label418.Text = "Label1"
        Me.Label418.Visible = False
        '
        'Label416
        '
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(-11, -25)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(37, 12)
        Me.Label416.TabIndex = 16448
        Me.Label416.Text = "Label1"
        Me.Label416.Visible = False
        '
        'Label415
        '
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(-11, -25)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(37, 12)
        Me.Label415.TabIndex = 16447
        Me.Label415.Text = "Label1"
        Me.Label415.Visible = False
        '
        'Label414
        '
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(-11, -25)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(37, 12)
        Me.Label414.TabIndex = 16446
        Me.Label414.Text = "Label1"
        Me.Label414.Visible = False
        '
        'Label413
        '
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(-11, -25)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(37, 12)
        Me.Label413.TabIndex = 16445
        Me.Label413.Text = "Label1"
        Me.Label413.Visible = False
        '
        'Label417
        '
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(-11, -25)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(37, 12)
        Me.Label417.TabIndex = 16449
        Me.Label417.Text = "Label1"
        Me.Label417.Visible = False
        '
        'Label412
        '
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(-11, -25)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(37, 12)
        Me.Label412.TabIndex = 16444
        Me.Label412.Text = "Label1"
        Me.Label412.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(-11, -25)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 12)
        Me.Label45.TabIndex = 16437
        Me.Label45.Text = "Label1"
        Me.Label45.Visible = False
        '
        'Label411
        '
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(-11, -25)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(37, 12)
        Me.Label411.TabIndex = 16443
        Me.Label411.Text = "Label1"
        Me.Label411.Visible = False
        '
        'Label410
        '
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(-11, -25)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(37, 12)
        Me.Label410.TabIndex = 16442
        Me.Label410.Text = "Label1"
        Me.Label410.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(-11, -25)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(37, 12)
        Me.Label49.TabIndex = 16441
        Me.Label49.Text = "Label1"
        Me.Label49.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(-11, -25)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(37, 12)
        Me.Label48.TabIndex = 16440
        Me.Label48.Text = "Label1"
        Me.Label48.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(-11, -25)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 12)
        Me.Label47.TabIndex = 16439
        Me.Label47.Text = "Label1"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(-11, -25)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 12)
        Me.Label46.TabIndex = 16438
        Me.Label46.Text = "Label1"
        Me.Label46.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(-11, -25)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(37, 12)
        Me.Label44.TabIndex = 16436
        Me.Label44.Text = "Label1"
        Me.Label44.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(-11, -25)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(37, 12)
        Me.Label43.TabIndex = 16435
        Me.Label43.Text = "Label1"
        Me.Label43.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(-11, -25)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 12)
        Me.Label42.TabIndex = 16434
        Me.Label42.Text = "Label1"
        Me.Label42.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(-11, -25)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 12)
        Me.Label41.TabIndex = 16433
        Me.Label41.Text = "Label1"
        Me.Label41.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(451, 39)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(43, 12)
        Me.Label40.TabIndex = 16432
        Me.Label40.Text = "Label40"
        Me.Label40.Visible = False
        '
        'Label340
        '
        Me.Label340.AutoSize = True
        Me.Label340.Location = New System.Drawing.Point(-11, -25)
        Me.Label340.Margin = New System.Windows.Forms.Padding(0)
        Me.Label340.Name = "Label340"
        Me.Label340.Size = New System.Drawing.Size(37, 12)
        Me.Label340.TabIndex = 16431
        Me.Label340.Text = "Label1"
        Me.Label340.Visible = False
        '
        'Label339
        '
        Me.Label339.AutoSize = True
        Me.Label339.Location = New System.Drawing.Point(-11, -25)
        Me.Label339.Margin = New System.Windows.Forms.Padding(0)
        Me.Label339.Name = "Label339"
        Me.Label339.Size = New System.Drawing.Size(37, 12)
        Me.Label339.TabIndex = 16430
        Me.Label339.Text = "Label1"
        Me.Label339.Visible = False
        '
        'Label338
        '
        Me.Label338.AutoSize = True
        Me.Label338.Location = New System.Drawing.Point(-11, -25)
        Me.Label338.Margin = New System.Windows.Forms.Padding(0)
        Me.Label338.Name = "Label338"
        Me.Label338.Size = New System.Drawing.Size(37, 12)
        Me.Label338.TabIndex = 16429
        Me.Label338.Text = "Label1"
        Me.Label338.Visible = False
        '
        'Label337
        '
        Me.Label337.AutoSize = True
        Me.Label337.Location = New System.Drawing.Point(-11, -25)
        Me.Label337.Margin = New System.Windows.Forms.Padding(0)
        Me.Label337.Name = "Label337"
        Me.Label337.Size = New System.Drawing.Size(37, 12)
        Me.Label337.TabIndex = 16428
        Me.Label337.Text = "Label1"
        Me.Label337.Visible = False
        '
        'Label336
        '
        Me.Label336.AutoSize = True
        Me.Label336.Location = New System.Drawing.Point(-11, -25)
        Me.Label336.Margin = New System.Windows.Forms.Padding(0)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(37, 12)
        Me.Label336.TabIndex = 16427
        Me.Label336.Text = "Label1"
        Me.Label336.Visible = False
        '
        'Label335
        '
        Me.Label335.AutoSize = True
        Me.Label335.Location = New System.Drawing.Point(-11, -25)
        Me.Label335.Margin = New System.Windows.Forms.Padding(0)
        Me.Label335.Name = "Label335"
        Me.Label335.Size = New System.Drawing.Size(37, 12)
        Me.Label335.TabIndex = 16426
        Me.Label335.Text = "Label1"
        Me.Label335.Visible = False
        '
        'Label334
        '
        Me.Label334.AutoSize = True
        Me.Label334.Location = New System.Drawing.Point(-11, -25)
        Me.Label334.Margin = New System.Windows.Forms.Padding(0)
        Me.Label334.Name = "Label334"
        Me.Label334.Size = New System.Drawing.Size(37, 12)
        Me.Label334.TabIndex = 16425
        Me.Label334.Text = "Label1"
        Me.Label334.Visible = False
        '
        'Label333
        '
        Me.Label333.AutoSize = True
        Me.Label333.Location = New System.Drawing.Point(-11, -25)
        Me.Label333.Margin = New System.Windows.Forms.Padding(0)
        Me.Label333.Name = "Label333"
        Me.Label333.Size = New System.Drawing.Size(37, 12)
        Me.Label333.TabIndex = 16424
        Me.Label333.Text = "Label1"
        Me.Label333.Visible = False
        '
        'Label332
        '
        Me.Label332.AutoSize = True
        Me.Label332.Location = New System.Drawing.Point(-11, -25)
        Me.Label332.Margin = New System.Windows.Forms.Padding(0)
        Me.Label332.Name = "Label332"
        Me.Label332.Size = New System.Drawing.Size(37, 12)
        Me.Label332.TabIndex = 16423
        Me.Label332.Text = "Label1"
        Me.Label332.Visible = False
        '
        'Label331
        '
        Me.Label331.AutoSize = True
        Me.Label331.Location = New System.Drawing.Point(-11, -25)
        Me.Label331.Margin = New System.Windows.Forms.Padding(0)
        Me.Label331.Name = "Label331"
        Me.Label331.Size = New System.Drawing.Size(37, 12)
        Me.Label331.TabIndex = 16422
        Me.Label331.Text = "Label1"
        Me.Label331.Visible = False
        '
        'Label330
        '
        Me.Label330.AutoSize = True
        Me.Label330.Location = New System.Drawing.Point(-11, -25)
        Me.Label330.Margin = New System.Windows.Forms.Padding(0)
        Me.Label330.Name = "Label330"
        Me.Label330.Size = New System.Drawing.Size(37, 12)
        Me.Label330.TabIndex = 16421
        Me.Label330.Text = "Label1"
        Me.Label330.Visible = False
        '
        'Label329
        '
        Me.Label329.AutoSize = True
        Me.Label329.Location = New System.Drawing.Point(-11, -25)
        Me.Label329.Margin = New System.Windows.Forms.Padding(0)
        Me.Label329.Name = "Label329"
        Me.Label329.Size = New System.Drawing.Size(37, 12)
        Me.Label329.TabIndex = 16420
        Me.Label329.Text = "Label1"
        Me.Label329.Visible = False
        '
        'Label328
        '
        Me.Label328.AutoSize = True
        Me.Label328.Location = New System.Drawing.Point(-11, -25)
        Me.Label328.Margin = New System.Windows.Forms.Padding(0)
        Me.Label328.Name = "Label328"
        Me.Label328.Size = New System.Drawing.Size(37, 12)
        Me.Label328.TabIndex = 16419
        Me.Label328.Text = "Label1"
        Me.Label328.Visible = False
        '
        'Label327
        '
        Me.Label327.AutoSize = True
        Me.Label327.Location = New System.Drawing.Point(-11, -25)
        Me.Label327.Margin = New System.Windows.Forms.Padding(0)
        Me.Label327.Name = "Label327"
        Me.Label327.Size = New System.Drawing.Size(37, 12)
        Me.Label327.TabIndex = 16418
        Me.Label327.Text = "Label1"
        Me.Label327.Visible = False
        '
        'Label326
        '
        Me.Label326.AutoSize = True
        Me.Label326.Location = New System.Drawing.Point(-11, -25)
        Me.Label326.Margin = New System.Windows.Forms.Padding(0)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(37, 12)
        Me.Label326.TabIndex = 16417
        Me.Label326.Text = "Label1"
        Me.Label326.Visible = False
        '
        'Label325
        '
        Me.Label325.AutoSize = True
        Me.Label325.Location = New System.Drawing.Point(-11, -25)
        Me.Label325.Margin = New System.Windows.Forms.Padding(0)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(37, 12)
        Me.Label325.TabIndex = 16416
        Me.Label325.Text = "Label1"
        Me.Label325.Visible = False
        '
        'Label324
        '
        Me.Label324.AutoSize = True
        Me.Label324.Location = New System.Drawing.Point(-11, -25)
        Me.Label324.Margin = New System.Windows.Forms.Padding(0)
        Me.Label324.Name = "Label324"
        Me.Label324.Size = New System.Drawing.Size(37, 12)
        Me.Label324.TabIndex = 16415
        Me.Label324.Text = "Label1"
        Me.Label324.Visible = False
        '
        'Label323
        '
        Me.Label323.AutoSize = True
        Me.Label323.Location = New System.Drawing.Point(-11, -25)
        Me.Label323.Margin = New System.Windows.Forms.Padding(0)
        Me.Label323.Name = "Label323"
        Me.Label323.Size = New System.Drawing.Size(37, 12)
        Me.Label323.TabIndex = 16414
        Me.Label323.Text = "Label1"
        Me.Label323.Visible = False
        '
        'Label322
        '
        Me.Label322.AutoSize = True
        Me.Label322.Location = New System.Drawing.Point(-11, -25)
        Me.Label322.Margin = New System.Windows.Forms.Padding(0)
        Me.Label322.Name = "Label322"
        Me.Label322.Size = New System.Drawing.Size(37, 12)
        Me.Label322.TabIndex = 16413
        Me.Label322.Text = "Label1"
        Me.Label322.Visible = False
        '
        'Label321
        '
        Me.Label321.AutoSize = True
        Me.Label321.Location = New System.Drawing.Point(-11, -25)
        Me.Label321.Margin = New System.Windows.Forms.Padding(0)
        Me.Label321.Name = "Label321"
        Me.Label321.Size = New System.Drawing.Size(37, 12)
        Me.Label321.TabIndex = 16412
        Me.Label321.Text = "Label1"
        Me.Label321.Visible = False
        '
        'Label320
        '
        Me.Label320.AutoSize = True
        Me.Label320.Location = New System.Drawing.Point(-11, -25)
        Me.Label320.Margin = New System.Windows.Forms.Padding(0)
        Me.Label320.Name = "Label320"
        Me.Label320.Size = New System.Drawing.Size(37, 12)
        Me.Label320.TabIndex = 16411
        Me.Label320.Text = "Label1"
        Me.Label320.Visible = False
        '
        'Label319
        '
        Me.Label319.AutoSize = True
        Me.Label319.Location = New System.Drawing.Point(-11, -25)
        Me.Label319.Margin = New System.Windows.Forms.Padding(0)
        Me.Label319.Name = "Label319"
        Me.Label319.Size = New System.Drawing.Size(37, 12)
        Me.Label319.TabIndex = 16410
        Me.Label319.Text = "Label1"
        Me.Label319.Visible = False
        '
        'Label318
        '
        Me.Label318.AutoSize = True
        Me.Label318.Location = New System.Drawing.Point(-11, -25)
        Me.Label318.Margin = New System.Windows.Forms.Padding(0)
        Me.Label318.Name = "Label318"
        Me.Label318.Size = New System.Drawing.Size(37, 12)
        Me.Label318.TabIndex = 16409
        Me.Label318.Text = "Label1"
        Me.Label318.Visible = False
        '
        'Label317
        '
        Me.Label317.AutoSize = True
        Me.Label317.Location = New System.Drawing.Point(-11, -25)
        Me.Label317.Margin = New System.Windows.Forms.Padding(0)
        Me.Label317.Name = "Label317"
        Me.Label317.Size = New System.Drawing.Size(37, 12)
        Me.Label317.TabIndex = 16408
        Me.Label317.Text = "Label1"
        Me.Label317.Visible = False
        '
        'Label316
        '
        Me.Label316.AutoSize = True
        Me.Label316.Location = New System.Drawing.Point(-11, -25)
        Me.Label316.Margin = New System.Windows.Forms.Padding(0)
        Me.Label316.Name = "Label316"
        Me.Label316.Size = New System.Drawing.Size(37, 12)
        Me.Label316.TabIndex = 16407
        Me.Label316.Text = "Label1"
        Me.Label316.Visible = False
        '
        'Label315
        '
        Me.Label315.AutoSize = True
        Me.Label315.Location = New System.Drawing.Point(-11, -25)
        Me.Label315.Margin = New System.Windows.Forms.Padding(0)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(37, 12)
        Me.Label315.TabIndex = 16406
        Me.Label315.Text = "Label1"
        Me.Label315.Visible = False
        '
        'Label314
        '
        Me.Label314.AutoSize = True
        Me.Label314.Location = New System.Drawing.Point(-11, -25)
        Me.Label314.Margin = New System.Windows.Forms.Padding(0)
        Me.Label314.Name = "Label314"
        Me.Label314.Size = New System.Drawing.Size(37, 12)
        Me.Label314.TabIndex = 16405
        Me.Label314.Text = "Label1"
        Me.Label314.Visible = False
        '
        'Label313
        '
        Me.Label313.AutoSize = True
        Me.Label313.Location = New System.Drawing.Point(-11, -25)
        Me.Label313.Margin = New System.Windows.Forms.Padding(0)
        Me.Label313.Name = "Label313"
        Me.Label313.Size = New System.Drawing.Size(37, 12)
        Me.Label313.TabIndex = 16404
        Me.Label313.Text = "Label1"
        Me.Label313.Visible = False
        '
        'Label312
        '
        Me.Label312.AutoSize = True
        Me.Label312.Location = New System.Drawing.Point(-11, -25)
        Me.Label312.Margin = New System.Windows.Forms.Padding(0)
        Me.Label312.Name = "Label312"
        Me.Label312.Size = New System.Drawing.Size(37, 12)
        Me.Label312.TabIndex = 16403
        Me.Label312.Text = "Label1"
        Me.Label312.Visible = False
        '
        'Label311
        '
        Me.Label311.AutoSize = True
        Me.Label311.Location = New System.Drawing.Point(-11, -25)
        Me.Label311.Margin = New System.Windows.Forms.Padding(0)
        Me.Label311.Name = "Label311"
        Me.Label311.Size = New System.Drawing.Size(37, 12)
        Me.Label311.TabIndex = 16402
        Me.Label311.Text = "Label1"
        Me.Label311.Visible = False
        '
        'Label310
        '
        Me.Label310.AutoSize = True
        Me.Label310.Location = New System.Drawing.Point(-11, -25)
        Me.Label310.Margin = New System.Windows.Forms.Padding(0)
        Me.Label310.Name = "Label310"
        Me.Label310.Size = New System.Drawing.Size(37, 12)
        Me.Label310.TabIndex = 16401
        Me.Label310.Text = "Label1"
        Me.Label310.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(-11, -25)
        Me.Label39.Margin = New System.Windows.Forms.Padding(0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 12)
        Me.Label39.TabIndex = 16400
        Me.Label39.Text = "Label1"
        Me.Label39.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(-11, -25)
        Me.Label38.Margin = New System.Windows.Forms.Padding(0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(37, 12)
        Me.Label38.TabIndex = 16399
        Me.Label38.Text = "Label1"
        Me.Label38.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(-11, -25)
        Me.Label37.Margin = New System.Windows.Forms.Padding(0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(37, 12)
        Me.Label37.TabIndex = 16398
        Me.Label37.Text = "Label1"
        Me.Label37.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(-11, -25)
        Me.Label36.Margin = New System.Windows.Forms.Padding(0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(37, 12)
        Me.Label36.TabIndex = 16397
        Me.Label36.Text = "Label1"
        Me.Label36.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(-11, -25)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(37, 12)
        Me.Label35.TabIndex = 16396
        Me.Label35.Text = "Label1"
        Me.Label35.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(-11, -25)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(37, 12)
        Me.Label34.TabIndex = 16395
        Me.Label34.Text = "Label1"
        Me.Label34.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(-11, -25)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(37, 12)
        Me.Label33.TabIndex = 16394
        Me.Label33.Text = "Label1"
        Me.Label33.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(-11, -25)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(37, 12)
        Me.Label32.TabIndex = 16393
        Me.Label32.Text = "Label1"
        Me.Label32.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(-11, -25)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 12)
        Me.Label31.TabIndex = 16392
        Me.Label31.Text = "Label1"
        Me.Label31.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(451, 20)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 12)
        Me.Label30.TabIndex = 16391
        Me.Label30.Text = "Label30"
        Me.Label30.Visible = False
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(-11, -25)
        Me.Label250.Margin = New System.Windows.Forms.Padding(0)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(37, 12)
        Me.Label250.TabIndex = 16390
        Me.Label250.Text = "Label1"
        Me.Label250.Visible = False
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(-11, -25)
        Me.Label249.Margin = New System.Windows.Forms.Padding(0)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(37, 12)
        Me.Label249.TabIndex = 16389
        Me.Label249.Text = "Label1"
        Me.Label249.Visible = False
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(-11, -25)
        Me.Label248.Margin = New System.Windows.Forms.Padding(0)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(37, 12)
        Me.Label248.TabIndex = 16388
        Me.Label248.Text = "Label1"
        Me.Label248.Visible = False
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(-11, -25)
        Me.Label247.Margin = New System.Windows.Forms.Padding(0)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(37, 12)
        Me.Label247.TabIndex = 16387
        Me.Label247.Text = "Label1"
        Me.Label247.Visible = False
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(-11, -25)
        Me.Label246.Margin = New System.Windows.Forms.Padding(0)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(37, 12)
        Me.Label246.TabIndex = 16386
        Me.Label246.Text = "Label1"
        Me.Label246.Visible = False
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(-11, -25)
        Me.Label245.Margin = New System.Windows.Forms.Padding(0)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(37, 12)
        Me.Label245.TabIndex = 16385
        Me.Label245.Text = "Label1"
        Me.Label245.Visible = False
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(-11, -25)
        Me.Label244.Margin = New System.Windows.Forms.Padding(0)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(37, 12)
        Me.Label244.TabIndex = 16384
        Me.Label244.Text = "Label1"
        Me.Label244.Visible = False
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(-11, -25)
        Me.Label243.Margin = New System.Windows.Forms.Padding(0)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(37, 12)
        Me.Label243.TabIndex = 16383
        Me.Label243.Text = "Label1"
        Me.Label243.Visible = False
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(-11, -25)
        Me.Label242.Margin = New System.Windows.Forms.Padding(0)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(37, 12)
        Me.Label242.TabIndex = 16382
        Me.Label242.Text = "Label1"
        Me.Label242.Visible = False
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(-11, -25)
        Me.Label241.Margin = New System.Windows.Forms.Padding(0)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(37, 12)
        Me.Label241.TabIndex = 16381
        Me.Label241.Text = "Label1"
        Me.Label241.Visible = False
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(-11, -25)
        Me.Label240.Margin = New System.Windows.Forms.Padding(0)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(37, 12)
        Me.Label240.TabIndex = 16380
        Me.Label240.Text = "Label1"
        Me.Label240.Visible = False
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(-11, -25)
        Me.Label239.Margin = New System.Windows.Forms.Padding(0)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(37, 12)
        Me.Label239.TabIndex = 16379
        Me.Label239.Text = "Label1"
        Me.Label239.Visible = False
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(-11, -25)
        Me.Label238.Margin = New System.Windows.Forms.Padding(0)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(37, 12)
        Me.Label238.TabIndex = 16378
        Me.Label238.Text = "Label1"
        Me.Label238.Visible = False
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(709, 695)
        Me.Label237.Margin = New System.Windows.Forms.Padding(0)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(37, 12)
        Me.Label237.TabIndex = 16377
        Me.Label237.Text = "Label1"
        Me.Label237.Visible = False
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(701, 687)
        Me.Label236.Margin = New System.Windows.Forms.Padding(0)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(37, 12)
        Me.Label236.TabIndex = 16376
        Me.Label236.Text = "Label1"
        Me.Label236.Visible = False
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(693, 679)
        Me.Label235.Margin = New System.Windows.Forms.Padding(0)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(37, 12)
        Me.Label235.TabIndex = 16375
        Me.Label235.Text = "Label1"
        Me.Label235.Visible = False
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(685, 671)
        Me.Label234.Margin = New System.Windows.Forms.Padding(0)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(37, 12)
        Me.Label234.TabIndex = 16374
        Me.Label234.Text = "Label1"
        Me.Label234.Visible = False
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(677, 663)
        Me.Label233.Margin = New System.Windows.Forms.Padding(0)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(37, 12)
        Me.Label233.TabIndex = 16373
        Me.Label233.Text = "Label1"
        Me.Label233.Visible = False
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(669, 655)
        Me.Label232.Margin = New System.Windows.Forms.Padding(0)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(37, 12)
        Me.Label232.TabIndex = 16372
        Me.Label232.Text = "Label1"
        Me.Label232.Visible = False
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(661, 647)
        Me.Label231.Margin = New System.Windows.Forms.Padding(0)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(37, 12)
        Me.Label231.TabIndex = 16371
        Me.Label231.Text = "Label1"
        Me.Label231.Visible = False
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(645, 631)
        Me.Label219.Margin = New System.Windows.Forms.Padding(0)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(37, 12)
        Me.Label219.TabIndex = 16369
        Me.Label219.Text = "Label1"
        Me.Label219.Visible = False
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(653, 639)
        Me.Label230.Margin = New System.Windows.Forms.Padding(0)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(37, 12)
        Me.Label230.TabIndex = 16370
        Me.Label230.Text = "Label1"
        Me.Label230.Visible = False
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(637, 623)
        Me.Label218.Margin = New System.Windows.Forms.Padding(0)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(37, 12)
        Me.Label218.TabIndex = 16368
        Me.Label218.Text = "Label1"
        Me.Label218.Visible = False
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(629, 615)
        Me.Label217.Margin = New System.Windows.Forms.Padding(0)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(37, 12)
        Me.Label217.TabIndex = 16367
        Me.Label217.Text = "Label1"
        Me.Label217.Visible = False
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(621, 607)
        Me.Label216.Margin = New System.Windows.Forms.Padding(0)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(37, 12)
        Me.Label216.TabIndex = 16366
        Me.Label216.Text = "Label1"
        Me.Label216.Visible = False
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(613, 599)
        Me.Label215.Margin = New System.Windows.Forms.Padding(0)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(37, 12)
        Me.Label215.TabIndex = 16365
        Me.Label215.Text = "Label1"
        Me.Label215.Visible = False
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(605, 591)
        Me.Label214.Margin = New System.Windows.Forms.Padding(0)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(37, 12)
        Me.Label214.TabIndex = 16364
        Me.Label214.Text = "Label1"
        Me.Label214.Visible = False
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(597, 583)
        Me.Label213.Margin = New System.Windows.Forms.Padding(0)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(37, 12)
        Me.Label213.TabIndex = 16363
        Me.Label213.Text = "Label1"
        Me.Label213.Visible = False
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(589, 575)
        Me.Label212.Margin = New System.Windows.Forms.Padding(0)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(37, 12)
        Me.Label212.TabIndex = 16362
        Me.Label212.Text = "Label1"
        Me.Label212.Visible = False
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(581, 567)
        Me.Label211.Margin = New System.Windows.Forms.Padding(0)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(37, 12)
        Me.Label211.TabIndex = 16361
        Me.Label211.Text = "Label1"
        Me.Label211.Visible = False
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(573, 559)
        Me.Label210.Margin = New System.Windows.Forms.Padding(0)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(37, 12)
        Me.Label210.TabIndex = 16360
        Me.Label210.Text = "Label1"
        Me.Label210.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(565, 551)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(37, 12)
        Me.Label29.TabIndex = 16359
        Me.Label29.Text = "Label1"
        Me.Label29.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(557, 543)
        Me.Label28.Margin = New System.Windows.Forms.Padding(0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 12)
        Me.Label28.TabIndex = 16358
        Me.Label28.Text = "Label1"
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(549, 535)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 12)
        Me.Label27.TabIndex = 16357
        Me.Label27.Text = "Label1"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(541, 527)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 12)
        Me.Label26.TabIndex = 16356
        Me.Label26.Text = "Label1"
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(533, 519)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 12)
        Me.Label25.TabIndex = 16355
        Me.Label25.Text = "Label1"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(525, 511)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 12)
        Me.Label24.TabIndex = 16354
        Me.Label24.Text = "Label1"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(517, 503)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 12)
        Me.Label23.TabIndex = 16353
        Me.Label23.Text = "Label1"
        Me.Label23.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(509, 495)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 12)
        Me.Label22.TabIndex = 16352
        Me.Label22.Text = "Label1"
        Me.Label22.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(501, 487)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 12)
        Me.Label21.TabIndex = 16351
        Me.Label21.Text = "Label1"
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(451, 2)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 12)
        Me.Label20.TabIndex = 16350
        Me.Label20.Text = "Label20"
        Me.Label20.Visible = False
        '
        'Label1110
        '
        Me.Label1110.AutoSize = True
        Me.Label1110.Location = New System.Drawing.Point(493, 479)
        Me.Label1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1110.Name = "Label1110"
        Me.Label1110.Size = New System.Drawing.Size(37, 12)
        Me.Label1110.TabIndex = 16349
        Me.Label1110.Text = "Label1"
        Me.Label1110.Visible = False
        '
        'Label1109
        '
        Me.Label1109.AutoSize = True
        Me.Label1109.Location = New System.Drawing.Point(485, 471)
        Me.Label1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1109.Name = "Label1109"
        Me.Label1109.Size = New System.Drawing.Size(37, 12)
        Me.Label1109.TabIndex = 16348
        Me.Label1109.Text = "Label1"
        Me.Label1109.Visible = False
        '
        'Label1108
        '
        Me.Label1108.AutoSize = True
        Me.Label1108.Location = New System.Drawing.Point(477, 463)
        Me.Label1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1108.Name = "Label1108"
        Me.Label1108.Size = New System.Drawing.Size(37, 12)
        Me.Label1108.TabIndex = 16347
        Me.Label1108.Text = "Label1"
        Me.Label1108.Visible = False
        '
        'Label1107
        '
        Me.Label1107.AutoSize = True
        Me.Label1107.Location = New System.Drawing.Point(469, 455)
        Me.Label1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1107.Name = "Label1107"
        Me.Label1107.Size = New System.Drawing.Size(37, 12)
        Me.Label1107.TabIndex = 16346
        Me.Label1107.Text = "Label1"
        Me.Label1107.Visible = False
        '
        'Label1106
        '
        Me.Label1106.AutoSize = True
        Me.Label1106.Location = New System.Drawing.Point(461, 447)
        Me.Label1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1106.Name = "Label1106"
        Me.Label1106.Size = New System.Drawing.Size(37, 12)
        Me.Label1106.TabIndex = 16345
        Me.Label1106.Text = "Label1"
        Me.Label1106.Visible = False
        '
        'Label1105
        '
        Me.Label1105.AutoSize = True
        Me.Label1105.Location = New System.Drawing.Point(453, 439)
        Me.Label1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1105.Name = "Label1105"
        Me.Label1105.Size = New System.Drawing.Size(37, 12)
        Me.Label1105.TabIndex = 16344
        Me.Label1105.Text = "Label1"
        Me.Label1105.Visible = False
        '
        'Label1104
        '
        Me.Label1104.AutoSize = True
        Me.Label1104.Location = New System.Drawing.Point(445, 431)
        Me.Label1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1104.Name = "Label1104"
        Me.Label1104.Size = New System.Drawing.Size(37, 12)
        Me.Label1104.TabIndex = 16343
        Me.Label1104.Text = "Label1"
        Me.Label1104.Visible = False
        '
        'Label1103
        '
        Me.Label1103.AutoSize = True
        Me.Label1103.Location = New System.Drawing.Point(437, 423)
        Me.Label1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1103.Name = "Label1103"
        Me.Label1103.Size = New System.Drawing.Size(37, 12)
        Me.Label1103.TabIndex = 16342
        Me.Label1103.Text = "Label1"
        Me.Label1103.Visible = False
        '
        'Label1102
        '
        Me.Label1102.AutoSize = True
        Me.Label1102.Location = New System.Drawing.Point(429, 415)
        Me.Label1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1102.Name = "Label1102"

    End Sub


End Class
