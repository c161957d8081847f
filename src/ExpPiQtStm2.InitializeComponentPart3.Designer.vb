Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Panel4.Controls.Add(Me.Text482)
        Me.Panel4.Controls.Add(Me.Text481)
        Me.Panel4.Controls.Add(Me.Text480)
        Me.Panel4.Controls.Add(Me.Text479)
        Me.Panel4.Controls.Add(Me.Text478)
        Me.Panel4.Controls.Add(Me.Text477)
        Me.Panel4.Controls.Add(Me.Text476)
        Me.Panel4.Controls.Add(Me.Text475)
        Me.Panel4.Controls.Add(Me.Text474)
        Me.Panel4.Controls.Add(Me.Text473)
        Me.Panel4.Controls.Add(Me.Text472)
        Me.Panel4.Controls.Add(Me.Text471)
        Me.Panel4.Controls.Add(Me.Text470)
        Me.Panel4.Controls.Add(Me.Text469)
        Me.Panel4.Controls.Add(Me.Text468)
        Me.Panel4.Controls.Add(Me.Text467)
        Me.Panel4.Controls.Add(Me.Text466)
        Me.Panel4.Controls.Add(Me.Text465)
        Me.Panel4.Controls.Add(Me.Text464)
        Me.Panel4.Controls.Add(Me.Text463)
        Me.Panel4.Controls.Add(Me.Text462)
        Me.Panel4.Controls.Add(Me.Text461)
        Me.Panel4.Controls.Add(Me.Text460)
        Me.Panel4.Controls.Add(Me.Text459)
        Me.Panel4.Controls.Add(Me.Text458)
        Me.Panel4.Controls.Add(Me.Text457)
        Me.Panel4.Controls.Add(Me.Text456)
        Me.Panel4.Controls.Add(Me.Text455)
        Me.Panel4.Controls.Add(Me.Text454)
        Me.Panel4.Controls.Add(Me.Text453)
        Me.Panel4.Controls.Add(Me.Text452)
        Me.Panel4.Controls.Add(Me.Text451)
        Me.Panel4.Controls.Add(Me.Text450)
        Me.Panel4.Controls.Add(Me.Text449)
        Me.Panel4.Controls.Add(Me.Text448)
        Me.Panel4.Controls.Add(Me.Text447)
        Me.Panel4.Controls.Add(Me.Text446)
        Me.Panel4.Controls.Add(Me.Text445)
        Me.Panel4.Controls.Add(Me.Text444)
        Me.Panel4.Controls.Add(Me.Text443)
        Me.Panel4.Controls.Add(Me.Text442)
        Me.Panel4.Controls.Add(Me.Text441)
        Me.Panel4.Controls.Add(Me.Text440)
        Me.Panel4.Controls.Add(Me.Text439)
        Me.Panel4.Controls.Add(Me.Text438)
        Me.Panel4.Controls.Add(Me.Text437)
        Me.Panel4.Controls.Add(Me.Text436)
        Me.Panel4.Controls.Add(Me.Text435)
        Me.Panel4.Controls.Add(Me.Text434)
        Me.Panel4.Controls.Add(Me.Text433)
        Me.Panel4.Controls.Add(Me.Text432)
        Me.Panel4.Controls.Add(Me.Text431)
        Me.Panel4.Controls.Add(Me.Text430)
        Me.Panel4.Controls.Add(Me.Text429)
        Me.Panel4.Controls.Add(Me.Text428)
        Me.Panel4.Controls.Add(Me.Text427)
        Me.Panel4.Controls.Add(Me.Text426)
        Me.Panel4.Controls.Add(Me.Text425)
        Me.Panel4.Controls.Add(Me.Text424)
        Me.Panel4.Controls.Add(Me.Text423)
        Me.Panel4.Controls.Add(Me.Text422)
        Me.Panel4.Controls.Add(Me.Text421)
        Me.Panel4.Controls.Add(Me.Text420)
        Me.Panel4.Controls.Add(Me.Text419)
        Me.Panel4.Controls.Add(Me.Text418)
        Me.Panel4.Controls.Add(Me.Text417)
        Me.Panel4.Controls.Add(Me.Text416)
        Me.Panel4.Controls.Add(Me.Text415)
        Me.Panel4.Controls.Add(Me.Text414)
        Me.Panel4.Controls.Add(Me.Text413)
        Me.Panel4.Controls.Add(Me.Text412)
        Me.Panel4.Controls.Add(Me.Text411)
        Me.Panel4.Controls.Add(Me.Text410)
        Me.Panel4.Controls.Add(Me.Text49)
        Me.Panel4.Controls.Add(Me.Text48)
        Me.Panel4.Controls.Add(Me.Text47)
        Me.Panel4.Controls.Add(Me.Text46)
        Me.Panel4.Controls.Add(Me.Text45)
        Me.Panel4.Controls.Add(Me.Text44)
        Me.Panel4.Controls.Add(Me.Text43)
        Me.Panel4.Controls.Add(Me.Text42)
        Me.Panel4.Controls.Add(Me.Text41)
        Me.Panel4.Controls.Add(Me.Label440)
        Me.Panel4.Controls.Add(Me.Label439)
        Me.Panel4.Controls.Add(Me.Label438)
        Me.Panel4.Controls.Add(Me.Label437)
        Me.Panel4.Controls.Add(Me.Label436)
        Me.Panel4.Controls.Add(Me.Label435)
        Me.Panel4.Controls.Add(Me.Label434)
        Me.Panel4.Controls.Add(Me.Label433)
        Me.Panel4.Controls.Add(Me.Label432)
        Me.Panel4.Controls.Add(Me.Label431)
        Me.Panel4.Controls.Add(Me.Label430)
        Me.Panel4.Controls.Add(Me.Label429)
        Me.Panel4.Controls.Add(Me.Label428)
        Me.Panel4.Controls.Add(Me.Label427)
        Me.Panel4.Controls.Add(Me.Label426)
        Me.Panel4.Controls.Add(Me.Label425)
        Me.Panel4.Controls.Add(Me.Label424)
        Me.Panel4.Controls.Add(Me.Label423)
        Me.Panel4.Controls.Add(Me.Label422)
        Me.Panel4.Controls.Add(Me.Label421)
        Me.Panel4.Controls.Add(Me.Label420)
        Me.Panel4.Controls.Add(Me.Label419)
        Me.Panel4.Controls.Add(Me.Label418)
        Me.Panel4.Controls.Add(Me.Label417)
        Me.Panel4.Controls.Add(Me.Label416)
        Me.Panel4.Controls.Add(Me.Label415)
        Me.Panel4.Controls.Add(Me.Label414)
        Me.Panel4.Controls.Add(Me.Label413)
        Me.Panel4.Controls.Add(Me.Label412)
        Me.Panel4.Controls.Add(Me.Label411)
        Me.Panel4.Controls.Add(Me.Label410)
        Me.Panel4.Controls.Add(Me.Label49)
        Me.Panel4.Controls.Add(Me.Label48)
        Me.Panel4.Controls.Add(Me.Label47)
        Me.Panel4.Controls.Add(Me.Label46)
        Me.Panel4.Controls.Add(Me.Label45)
        Me.Panel4.Controls.Add(Me.Label44)
        Me.Panel4.Controls.Add(Me.Label43)
        Me.Panel4.Controls.Add(Me.Label42)
        Me.Panel4.Controls.Add(Me.Label41)
        Me.Panel4.Controls.Add(Me.Text40)
        Me.Panel4.Controls.Add(Me.Label40)
        Me.Panel4.Location = New System.Drawing.Point(24, 437)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(233, 161)
        Me.Panel4.TabIndex = 16550
        Me.Panel4.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(0, 0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(50, 22)
        Me.Text4109.TabIndex = 150
        Me.Text4109.Text = "TextBox1"
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(0, 0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(50, 22)
        Me.Text4108.TabIndex = 149
        Me.Text4108.Text = "TextBox1"
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(0, 0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(50, 22)
        Me.Text4107.TabIndex = 148
        Me.Text4107.Text = "TextBox1"
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(0, 0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(50, 22)
        Me.Text4106.TabIndex = 147
        Me.Text4106.Text = "TextBox1"
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(0, 0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(50, 22)
        Me.Text4105.TabIndex = 146
        Me.Text4105.Text = "TextBox1"
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(0, 0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(50, 22)
        Me.Text4104.TabIndex = 145
        Me.Text4104.Text = "TextBox1"
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(0, 0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(50, 22)
        Me.Text4103.TabIndex = 144
        Me.Text4103.Text = "TextBox1"
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(0, 0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(50, 22)
        Me.Text4102.TabIndex = 143
        Me.Text4102.Text = "TextBox1"
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(0, 0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(50, 22)
        Me.Text4101.TabIndex = 142
        Me.Text4101.Text = "TextBox1"
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(0, 0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(50, 22)
        Me.Text4100.TabIndex = 141
        Me.Text4100.Text = "TextBox1"
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(0, 0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(50, 22)
        Me.Text499.TabIndex = 140
        Me.Text499.Text = "TextBox1"
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(0, 0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(50, 22)
        Me.Text498.TabIndex = 139
        Me.Text498.Text = "TextBox1"
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(0, 0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(50, 22)
        Me.Text497.TabIndex = 138
        Me.Text497.Text = "TextBox1"
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(0, 0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(50, 22)
        Me.Text496.TabIndex = 137
        Me.Text496.Text = "TextBox1"
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(0, 0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(50, 22)
        Me.Text495.TabIndex = 136
        Me.Text495.Text = "TextBox1"
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(0, 0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(50, 22)
        Me.Text494.TabIndex = 135
        Me.Text494.Text = "TextBox1"
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(0, 0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(50, 22)
        Me.Text493.TabIndex = 134
        Me.Text493.Text = "TextBox1"
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(0, 0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(50, 22)
        Me.Text492.TabIndex = 133
        Me.Text492.Text = "TextBox1"
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(0, 0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(50, 22)
        Me.Text491.TabIndex = 132
        Me.Text491.Text = "TextBox1"
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(0, 0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(50, 22)
        Me.Text490.TabIndex = 131
        Me.Text490.Text = "TextBox1"
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(0, 0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(50, 22)
        Me.Text489.TabIndex = 130
        Me.Text489.Text = "TextBox1"
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(0, 0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(50, 22)
        Me.Text488.TabIndex = 129
        Me.Text488.Text = "TextBox1"
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(0, 0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(50, 22)
        Me.Text487.TabIndex = 128
        Me.Text487.Text = "TextBox1"
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(0, 0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(50, 22)
        Me.Text486.TabIndex = 127
        Me.Text486.Text = "TextBox1"
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(0, 0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(50, 22)
        Me.Text485.TabIndex = 126
        Me.Text485.Text = "TextBox1"
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(0, 0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(50, 22)
        Me.Text484.TabIndex = 125
        Me.Text484.Text = "TextBox1"
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(0, 0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(50, 22)
        Me.Text483.TabIndex = 124
        Me.Text483.Text = "TextBox1"
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(0, 0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(50, 22)
        Me.Text482.TabIndex = 123
        Me.Text482.Text = "TextBox1"
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(0, 0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(50, 22)
        Me.Text481.TabIndex = 122
        Me.Text481.Text = "TextBox1"
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(0, 0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(50, 22)
        Me.Text480.TabIndex = 121
        Me.Text480.Text = "TextBox1"
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(0, 0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(50, 22)
        Me.Text479.TabIndex = 120
        Me.Text479.Text = "TextBox1"
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(0, 0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(50, 22)
        Me.Text478.TabIndex = 119
        Me.Text478.Text = "TextBox1"
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(0, 0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(50, 22)
        Me.Text477.TabIndex = 118
        Me.Text477.Text = "TextBox1"
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(0, 0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(50, 22)
        Me.Text476.TabIndex = 117
        Me.Text476.Text = "TextBox1"
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(0, 0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(50, 22)
        Me.Text475.TabIndex = 116
        Me.Text475.Text = "TextBox1"
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(0, 0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(50, 22)
        Me.Text474.TabIndex = 115
        Me.Text474.Text = "TextBox1"
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(0, 0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(50, 22)
        Me.Text473.TabIndex = 114
        Me.Text473.Text = "TextBox1"
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(0, 0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(50, 22)
        Me.Text472.TabIndex = 113
        Me.Text472.Text = "TextBox1"
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(0, 0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(50, 22)
        Me.Text471.TabIndex = 112
        Me.Text471.Text = "TextBox1"
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(0, 0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(50, 22)
        Me.Text470.TabIndex = 111
        Me.Text470.Text = "TextBox1"
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(0, 0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(50, 22)
        Me.Text469.TabIndex = 110
        Me.Text469.Text = "TextBox1"
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(0, 0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(50, 22)
        Me.Text468.TabIndex = 109
        Me.Text468.Text = "TextBox1"
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(0, 0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(50, 22)
        Me.Text467.TabIndex = 108
        Me.Text467.Text = "TextBox1"
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(0, 0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(50, 22)
        Me.Text466.TabIndex = 107
        Me.Text466.Text = "TextBox1"
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(0, 0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(50, 22)
        Me.Text465.TabIndex = 106
        Me.Text465.Text = "TextBox1"
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(0, 0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(50, 22)
        Me.Text464.TabIndex = 105
        Me.Text464.Text = "TextBox1"
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(0, 0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(50, 22)
        Me.Text463.TabIndex = 104
        Me.Text463.Text = "TextBox1"
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(0, 0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(50, 22)
        Me.Text462.TabIndex = 103
        Me.Text462.Text = "TextBox1"
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(0, 0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(50, 22)
        Me.Text461.TabIndex = 102
        Me.Text461.Text = "TextBox1"
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(0, 0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(50, 22)
        Me.Text460.TabIndex = 101
        Me.Text460.Text = "TextBox1"
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(0, 0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(50, 22)
        Me.Text459.TabIndex = 100
        Me.Text459.Text = "TextBox1"
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(0, 0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(50, 22)
        Me.Text458.TabIndex = 99
        Me.Text458.Text = "TextBox1"
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(0, 0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(50, 22)
        Me.Text457.TabIndex = 98
        Me.Text457.Text = "TextBox1"
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(0, 0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(50, 22)
        Me.Text456.TabIndex = 97
        Me.Text456.Text = "TextBox1"
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(0, 0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(50, 22)
        Me.Text455.TabIndex = 96
        Me.Text455.Text = "TextBox1"
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(0, 0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(50, 22)
        Me.Text454.TabIndex = 95
        Me.Text454.Text = "TextBox1"
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(0, 0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(50, 22)
        Me.Text453.TabIndex = 94
        Me.Text453.Text = "TextBox1"
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(0, 0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(50, 22)
        Me.Text452.TabIndex = 93
        Me.Text452.Text = "TextBox1"
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(0, 0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(50, 22)
        Me.Text451.TabIndex = 92
        Me.Text451.Text = "TextBox1"
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(0, 0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(50, 22)
        Me.Text450.TabIndex = 91
        Me.Text450.Text = "TextBox1"
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(0, 0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(50, 22)
        Me.Text449.TabIndex = 90
        Me.Text449.Text = "TextBox1"
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(0, 0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(50, 22)
        Me.Text448.TabIndex = 89
        Me.Text448.Text = "TextBox1"
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(0, 0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(50, 22)
        Me.Text447.TabIndex = 88
        Me.Text447.Text = "TextBox1"
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(0, 0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(50, 22)
        Me.Text446.TabIndex = 87
        Me.Text446.Text = "TextBox1"
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(0, 0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(50, 22)
        Me.Text445.TabIndex = 86
        Me.Text445.Text = "TextBox1"
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(0, 0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(50, 22)
        Me.Text444.TabIndex = 85
        Me.Text444.Text = "TextBox1"
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(0, 0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(50, 22)
        Me.Text443.TabIndex = 84
        Me.Text443.Text = "TextBox1"
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(0, 0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(50, 22)
        Me.Text442.TabIndex = 83
        Me.Text442.Text = "TextBox1"
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(0, 0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(50, 22)
        Me.Text441.TabIndex = 82
        Me.Text441.Text = "TextBox1"
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(0, 0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(50, 22)
        Me.Text440.TabIndex = 81
        Me.Text440.Text = "TextBox1"
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(0, 0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(50, 22)
        Me.Text439.TabIndex = 80
        Me.Text439.Text = "TextBox1"
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(0, 0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(50, 22)
        Me.Text438.TabIndex = 79
        Me.Text438.Text = "TextBox1"
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(0, 0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(50, 22)
        Me.Text437.TabIndex = 78
        Me.Text437.Text = "TextBox1"
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(0, 0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(50, 22)
        Me.Text436.TabIndex = 77
        Me.Text436.Text = "TextBox1"
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(0, 0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(50, 22)
        Me.Text435.TabIndex = 76
        Me.Text435.Text = "TextBox1"
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(0, 0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(50, 22)
        Me.Text434.TabIndex = 75
        Me.Text434.Text = "TextBox1"
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(0, 0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(50, 22)
        Me.Text433.TabIndex = 74
        Me.Text433.Text = "TextBox1"
        '
        'Text432
        '
        Me.Text432.Location = New System.Drawing.Point(0, 0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(50, 22)
        Me.Text432.TabIndex = 73
        Me.Text432.Text = "TextBox1"
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(0, 0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(50, 22)
        Me.Text431.TabIndex = 72
        Me.Text431.Text = "TextBox1"
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(0, 0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(50, 22)
        Me.Text430.TabIndex = 71
        Me.Text430.Text = "TextBox1"
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(0, 0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(50, 22)
        Me.Text429.TabIndex = 70
        Me.Text429.Text = "TextBox1"
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(136, 136)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(50, 22)
        Me.Text428.TabIndex = 69
        Me.Text428.Text = "TextBox1"
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(128, 128)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(50, 22)
        Me.Text427.TabIndex = 68
        Me.Text427.Text = "TextBox1"
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(120, 120)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(50, 22)
        Me.Text426.TabIndex = 67
        Me.Text426.Text = "TextBox1"
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(112, 112)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(50, 22)
        Me.Text425.TabIndex = 66
        Me.Text425.Text = "TextBox1"
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(104, 104)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(50, 22)
        Me.Text424.TabIndex = 65
        Me.Text424.Text = "TextBox1"
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(96, 96)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(50, 22)
        Me.Text423.TabIndex = 64
        Me.Text423.Text = "TextBox1"
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(88, 88)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(50, 22)
        Me.Text422.TabIndex = 63
        Me.Text422.Text = "TextBox1"
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(80, 80)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(50, 22)
        Me.Text421.TabIndex = 62
        Me.Text421.Text = "TextBox1"
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(72, 72)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(50, 22)
        Me.Text420.TabIndex = 61
        Me.Text420.Text = "TextBox1"
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(64, 64)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(50, 22)
        Me.Text419.TabIndex = 60
        Me.Text419.Text = "TextBox1"
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(56, 56)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(50, 22)
        Me.Text418.TabIndex = 59
        Me.Text418.Text = "TextBox1"
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(48, 48)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(50, 22)
        Me.Text417.TabIndex = 58
        Me.Text417.Text = "TextBox1"
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(40, 40)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(50, 22)
        Me.Text416.TabIndex = 57
        Me.Text416.Text = "TextBox1"
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(32, 32)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(50, 22)
        Me.Text415.TabIndex = 56
        Me.Text415.Text = "TextBox1"
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(24, 24)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(50, 22)
        Me.Text414.TabIndex = 55
        Me.Text414.Text = "TextBox1"
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(16, 16)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(50, 22)
        Me.Text413.TabIndex = 54
        Me.Text413.Text = "TextBox1"
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(8, 8)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(50, 22)
        Me.Text412.TabIndex = 53
        Me.Text412.Text = "TextBox1"
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(0, 0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(50, 22)
        Me.Text411.TabIndex = 52
        Me.Text411.Text = "TextBox1"
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(147, 136)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(50, 22)
        Me.Text410.TabIndex = 51
        Me.Text410.Text = "TextBox1"
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(139, 128)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(50, 22)
        Me.Text49.TabIndex = 50
        Me.Text49.Text = "TextBox1"
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(131, 120)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(50, 22)
        Me.Text48.TabIndex = 49
        Me.Text48.Text = "TextBox1"
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(123, 112)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(50, 22)
        Me.Text47.TabIndex = 48
        Me.Text47.Text = "TextBox1"
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(115, 104)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(50, 22)
        Me.Text46.TabIndex = 47
        Me.Text46.Text = "TextBox1"
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(107, 96)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(50, 22)
        Me.Text45.TabIndex = 46
        Me.Text45.Text = "TextBox1"
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(99, 88)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(50, 22)
        Me.Text44.TabIndex = 45
        Me.Text44.Text = "TextBox1"
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(91, 80)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(50, 22)
        Me.Text43.TabIndex = 44
        Me.Text43.Text = "TextBox1"
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(83, 72)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(50, 22)
        Me.Text42.TabIndex = 43
        Me.Text42.Text = "TextBox1"
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(75, 64)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(50, 22)
        Me.Text41.TabIndex = 42
        Me.Text41.Text = "TextBox1"
        '
        'Label440
        '
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(0, 0)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(37, 12)
        Me.Label440.TabIndex = 41
        Me.Label440.Text = "Label1"
        '
        'Label439
        '
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(0, 0)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(37, 12)
        Me.Label439.TabIndex = 40
        Me.Label439.Text = "Label1"
        '
        'Label438
        '
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(0, 0)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(37, 12)
        Me.Label438.TabIndex = 39
        Me.Label438.Text = "Label1"
        '
        'Label437
        '
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(0, 0)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(37, 12)
        Me.Label437.TabIndex = 38
        Me.Label437.Text = "Label1"
        '
        'Label436
        '
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(0, 0)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(37, 12)
        Me.Label436.TabIndex = 37
        Me.Label436.Text = "Label1"
        '
        'Label435
        '
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(0, 0)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(37, 12)
        Me.Label435.TabIndex = 36
        Me.Label435.Text = "Label1"
        '
        'Label434
        '
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(0, 0)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(37, 12)
        Me.Label434.TabIndex = 35
        Me.Label434.Text = "Label1"
        '
        'Label433
        '
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(0, 0)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(37, 12)
        Me.Label433.TabIndex = 34
        Me.Label433.Text = "Label1"
        '
        'Label432
        '
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(0, 0)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(37, 12)
        Me.Label432.TabIndex = 33
        Me.Label432.Text = "Label1"
        '
        'Label431
        '
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(0, 0)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(37, 12)
        Me.Label431.TabIndex = 32
        Me.Label431.Text = "Label1"
        '
        'Label430
        '
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(0, 0)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(37, 12)
        Me.Label430.TabIndex = 31
        Me.Label430.Text = "Label1"
        '
        'Label429
        '
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(0, 0)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(37, 12)
        Me.Label429.TabIndex = 30
        Me.Label429.Text = "Label1"
        '
        'Label428
        '
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(136, 136)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(37, 12)
        Me.Label428.TabIndex = 29
        Me.Label428.Text = "Label1"
        '
        'Label427
        '
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(128, 128)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(37, 12)
        Me.Label427.TabIndex = 28
        Me.Label427.Text = "Label1"
        '
        'Label426
        '
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(120, 120)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(37, 12)
        Me.Label426.TabIndex = 27
        Me.Label426.Text = "Label1"
        '
        'Label425
        '
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(112, 112)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(37, 12)
        Me.Label425.TabIndex = 26
        Me.Label425.Text = "Label1"
        '
        'Label424
        '
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(104, 104)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(37, 12)
        Me.Label424.TabIndex = 25
        Me.Label424.Text = "Label1"
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(96, 96)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(37, 12)
        Me.Label423.TabIndex = 24
        Me.Label423.Text = "Label1"
        '
        'Label422
        '
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(88, 88)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(37, 12)
        Me.Label422.TabIndex = 23
        Me.Label422.Text = "Label1"
        '
        'Label421
        '
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(80, 80)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(37, 12)
        Me.Label421.TabIndex = 22
        Me.Label421.Text = "Label1"
        '
        'Label420
        '
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(72, 72)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(37, 12)
        Me.Label420.TabIndex = 21
        Me.Label420.Text = "Label1"
        '
        'Label419
        '
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(64, 64)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(37, 12)
        Me.Label419.TabIndex = 20
        Me.Label419.Text = "Label1"
        '
        'Label418
        '
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(56, 56)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(37, 12)
        Me.Label418.TabIndex = 19
        Me.Label418.Text = "Label1"
        '
        'Label417
        '
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(48, 48)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(37, 12)
        Me.Label417.TabIndex = 18
        Me.Label417.Text = "Label1"
        '
        'Label416
        '
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(40, 40)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(37, 12)
        Me.Label416.TabIndex = 17
        Me.Label416.Text = "Label1"
        '
        'Label415
        '
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(32, 32)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(37, 12)
        Me.Label415.TabIndex = 16
        Me.Label415.Text = "Label1"
        '
        'Label414
        '
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(24, 24)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(37, 12)
        Me.Label414.TabIndex = 15
        Me.Label414.Text = "Label1"
        '
        'Label413
        '
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(16, 16)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(37, 12)
        Me.Label413.TabIndex = 14
        Me.Label413.Text = "Label1"
        '
        'Label412
        '
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(8, 8)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(37, 12)
        Me.Label412.TabIndex = 13
        Me.Label412.Text = "Label1"
        '
        'Label411
        '
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(0, 0)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(37, 12)
        Me.Label411.TabIndex = 12
        Me.Label411.Text = "Label1"
        '
        'Label410
        '
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(152, 141)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(37, 12)
        Me.Label410.TabIndex = 11
        Me.Label410.Text = "Label1"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(144, 133)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(37, 12)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "Label1"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(136, 125)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(37, 12)
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "Label1"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(128, 117)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 12)
        Me.Label47.TabIndex = 8
        Me.Label47.Text = "Label1"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(120, 109)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 12)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "Label1"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(112, 101)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 12)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Label1"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(104, 93)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(37, 12)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Label1"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(96, 85)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(37, 12)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Label1"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(88, 77)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 12)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "Label1"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(80, 69)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 12)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Label1"
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(142, 26)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(50, 22)
        Me.Text40.TabIndex = 1
        Me.Text40.Text = "Text40"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(140, 11)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(43, 12)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Label40"
        '
        'Text8106
        '
        Me.Text8106.Location = New System.Drawing.Point(419, 262)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 16549
        Me.Text8106.Text = "TextBox1"
        Me.Text8106.Visible = False
        '
        'Text625
        '
        Me.Text625.Location = New System.Drawing.Point(403, 246)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 16547
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        '
        'Text624
        '
        Me.Text624.Location = New System.Drawing.Point(395, 238)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 16546
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        '
        'Text623
        '
        Me.Text623.Location = New System.Drawing.Point(387, 230)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 16545
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        '
        'Text622
        '
        Me.Text622.Location = New System.Drawing.Point(379, 222)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 16544
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        '
        'Text621
        '
        Me.Text621.Location = New System.Drawing.Point(371, 214)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 16543
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        '
        'Text8105
        '
        Me.Text8105.Location = New System.Drawing.Point(411, 254)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 16548
        Me.Text8105.Text = "TextBox1"
        Me.Text8105.Visible = False
        '
        'Text340
        '
        Me.Text340.Location = New System.Drawing.Point(672, 517)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 16001
        Me.Text340.Text = "TextBox1"
        Me.Text340.Visible = False
        '
        'Text339
        '
        Me.Text339.Location = New System.Drawing.Point(664, 509)
        Me.Text339.Margin = New System.Windows.Forms.Padding(0)
        Me.Text339.Name = "Text339"
        Me.Text339.Size = New System.Drawing.Size(59, 22)
        Me.Text339.TabIndex = 16000
        Me.Text339.Text = "TextBox1"
        Me.Text339.Visible = False
        '
        'Text338
        '
        Me.Text338.Location = New System.Drawing.Point(656, 501)
        Me.Text338.Margin = New System.Windows.Forms.Padding(0)
        Me.Text338.Name = "Text338"
        Me.Text338.Size = New System.Drawing.Size(59, 22)
        Me.Text338.TabIndex = 15999
        Me.Text338.Text = "TextBox1"
        Me.Text338.Visible = False
        '
        'Text337
        '
        Me.Text337.Location = New System.Drawing.Point(648, 493)
        Me.Text337.Margin = New System.Windows.Forms.Padding(0)
        Me.Text337.Name = "Text337"
        Me.Text337.Size = New System.Drawing.Size(59, 22)
        Me.Text337.TabIndex = 15998
        Me.Text337.Text = "TextBox1"
        Me.Text337.Visible = False
        '
        'Text336
        '
        Me.Text336.Location = New System.Drawing.Point(640, 485)
        Me.Text336.Margin = New System.Windows.Forms.Padding(0)
        Me.Text336.Name = "Text336"
        Me.Text336.Size = New System.Drawing.Size(59, 22)
        Me.Text336.TabIndex = 15997
        Me.Text336.Text = "TextBox1"
        Me.Text336.Visible = False
        '
        'Text335
        '
        Me.Text335.Location = New System.Drawing.Point(632, 477)
        Me.Text335.Margin = New System.Windows.Forms.Padding(0)
        Me.Text335.Name = "Text335"
        Me.Text335.Size = New System.Drawing.Size(59, 22)
        Me.Text335.TabIndex = 15996
        Me.Text335.Text = "TextBox1"
        Me.Text335.Visible = False
        '
        'Text334
        '
        Me.Text334.Location = New System.Drawing.Point(624, 469)
        Me.Text334.Margin = New System.Windows.Forms.Padding(0)
        Me.Text334.Name = "Text334"
        Me.Text334.Size = New System.Drawing.Size(59, 22)
        Me.Text334.TabIndex = 15995
        Me.Text334.Text = "TextBox1"
        Me.Text334.Visible = False
        '
        'Text333
        '
        Me.Text333.Location = New System.Drawing.Point(616, 461)
        Me.Text333.Margin = New System.Windows.Forms.Padding(0)
        Me.Text333.Name = "Text333"
        Me.Text333.Size = New System.Drawing.Size(59, 22)
        Me.Text333.TabIndex = 15994
        Me.Text333.Text = "TextBox1"
        Me.Text333.Visible = False
        '
        'Text332
        '
        Me.Text332.Location = New System.Drawing.Point(608, 453)
        Me.Text332.Margin = New System.Windows.Forms.Padding(0)
        Me.Text332.Name = "Text332"
        Me.Text332.Size = New System.Drawing.Size(59, 22)
        Me.Text332.TabIndex = 15993
        Me.Text332.Text = "TextBox1"
        Me.Text332.Visible = False
        '
        'Text331
        '
        Me.Text331.Location = New System.Drawing.Point(600, 445)
        Me.Text331.Margin = New System.Windows.Forms.Padding(0)
        Me.Text331.Name = "Text331"
        Me.Text331.Size = New System.Drawing.Size(59, 22)
        Me.Text331.TabIndex = 15992
        Me.Text331.Text = "TextBox1"
        Me.Text331.Visible = False
        '
        'Text330
        '
        Me.Text330.Location = New System.Drawing.Point(592, 437)
        Me.Text330.Margin = New System.Windows.Forms.Padding(0)
        Me.Text330.Name = "Text330"
        Me.Text330.Size = New System.Drawing.Size(59, 22)
        Me.Text330.TabIndex = 15991
        Me.Text330.Text = "TextBox1"
        Me.Text330.Visible = False
        '
        'Text329
        '
        Me.Text329.Location = New System.Drawing.Point(584, 429)
        Me.Text329.Margin = New System.Windows.Forms.Padding(0)
        Me.Text329.Name = "Text329"
        Me.Text329.Size = New System.Drawing.Size(59, 22)
        Me.Text329.TabIndex = 15990
        Me.Text329.Text = "TextBox1"
        Me.Text329.Visible = False
        '
        'Text328
        '
        Me.Text328.Location = New System.Drawing.Point(576, 421)
        Me.Text328.Margin = New System.Windows.Forms.Padding(0)
        Me.Text328.Name = "Text328"
        Me.Text328.Size = New System.Drawing.Size(59, 22)
        Me.Text328.TabIndex = 15989
        Me.Text328.Text = "TextBox1"
        Me.Text328.Visible = False
        '
        'Text327
        '
        Me.Text327.Location = New System.Drawing.Point(568, 413)
        Me.Text327.Margin = New System.Windows.Forms.Padding(0)
        Me.Text327.Name = "Text327"
        Me.Text327.Size = New System.Drawing.Size(59, 22)
        Me.Text327.TabIndex = 15988
        Me.Text327.Text = "TextBox1"
        Me.Text327.Visible = False
        '
        'Text326
        '
        Me.Text326.Location = New System.Drawing.Point(560, 405)
        Me.Text326.Margin = New System.Windows.Forms.Padding(0)
        Me.Text326.Name = "Text326"
        Me.Text326.Size = New System.Drawing.Size(59, 22)
        Me.Text326.TabIndex = 15987
        Me.Text326.Text = "TextBox1"
        Me.Text326.Visible = False
        '
        'Text325
        '
        Me.Text325.Location = New System.Drawing.Point(552, 397)
        Me.Text325.Margin = New System.Windows.Forms.Padding(0)
        Me.Text325.Name = "Text325"
        Me.Text325.Size = New System.Drawing.Size(59, 22)
        Me.Text325.TabIndex = 15986
        Me.Text325.Text = "TextBox1"
        Me.Text325.Visible = False
        '
        'Text324
        '
        Me.Text324.Location = New System.Drawing.Point(544, 389)
        Me.Text324.Margin = New System.Windows.Forms.Padding(0)
        Me.Text324.Name = "Text324"
        Me.Text324.Size = New System.Drawing.Size(59, 22)
        Me.Text324.TabIndex = 15985
        Me.Text324.Text = "TextBox1"
        Me.Text324.Visible = False
        '
        'Text323
        '
        Me.Text323.Location = New System.Drawing.Point(536, 381)
        Me.Text323.Margin = New System.Windows.Forms.Padding(0)
        Me.Text323.Name = "Text323"
        Me.Text323.Size = New System.Drawing.Size(59, 22)
        Me.Text323.TabIndex = 15984
        Me.Text323.Text = "TextBox1"
        Me.Text323.Visible = False
        '
        'Text322
        '
        Me.Text322.Location = New System.Drawing.Point(528, 373)
        Me.Text322.Margin = New System.Windows.Forms.Padding(0)
        Me.Text322.Name = "Text322"
        Me.Text322.Size = New System.Drawing.Size(59, 22)
        Me.Text322.TabIndex = 15983
        Me.Text322.Text = "TextBox1"
        Me.Text322.Visible = False
        '
        'Text321
        '
        Me.Text321.Location = New System.Drawing.Point(520, 365)
        Me.Text321.Margin = New System.Windows.Forms.Padding(0)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(59, 22)
        Me.Text321.TabIndex = 15982
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'Text320
        '
        Me.Text320.Location = New System.Drawing.Point(512, 357)
        Me.Text320.Margin = New System.Windows.Forms.Padding(0)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(59, 22)
        Me.Text320.TabIndex = 15981
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text319
        '
        Me.Text319.Location = New System.Drawing.Point(504, 349)
        Me.Text319.Margin = New System.Windows.Forms.Padding(0)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(59, 22)
        Me.Text319.TabIndex = 15980
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text318
        '
        Me.Text318.Location = New System.Drawing.Point(496, 341)
        Me.Text318.Margin = New System.Windows.Forms.Padding(0)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(59, 22)
        Me.Text318.TabIndex = 15979
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text317
        '
        Me.Text317.Location = New System.Drawing.Point(488, 333)
        Me.Text317.Margin = New System.Windows.Forms.Padding(0)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 15978
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(480, 325)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 15977
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(472, 317)
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 15976
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text314
        '
        Me.Text314.Location = New System.Drawing.Point(464, 309)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 15975
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text313
        '
        Me.Text313.Location = New System.Drawing.Point(456, 301)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 15974
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text312
        '
        Me.Text312.Location = New System.Drawing.Point(448, 293)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 15973
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text311
        '
        Me.Text311.Location = New System.Drawing.Point(440, 285)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 15972
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text310
        '
        Me.Text310.Location = New System.Drawing.Point(432, 277)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 15971
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text39
        '
        Me.Text39.Location = New System.Drawing.Point(424, 269)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 15970
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text38
        '
        Me.Text38.Location = New System.Drawing.Point(416, 261)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 15969
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text37
        '
        Me.Text37.Location = New System.Drawing.Point(408, 253)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 15968
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text36
        '
        Me.Text36.Location = New System.Drawing.Point(400, 245)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 15967
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text35
        '
        Me.Text35.Location = New System.Drawing.Point(392, 237)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 15966
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text34
        '
        Me.Text34.Location = New System.Drawing.Point(384, 229)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 15965
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text33
        '
        Me.Text33.Location = New System.Drawing.Point(376, 221)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 15964
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text32
        '
        Me.Text32.Location = New System.Drawing.Point(368, 213)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 15963
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(360, 205)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 15962
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(472, 66)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 15961
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(53, -97)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 15960
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(97, -140)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 15959
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(7, -150)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 15958
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(727, 573)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 15957
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(719, 565)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 15956
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(711, 557)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 15955
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(703, 549)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 15954
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(695, 541)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 15953
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(687, 533)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 15952
        '
    End Sub

End Class
