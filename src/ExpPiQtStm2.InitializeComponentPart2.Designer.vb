Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'Label441
        '
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(37, 12)
        Me.Label441.TabIndex = 213
        Me.Label441.Text = "Label1"
        '
        'Label4110
        '
        Me.Label4110.AutoSize = True
        Me.Label4110.Location = New System.Drawing.Point(0, 0)
        Me.Label4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4110.Name = "Label4110"
        Me.Label4110.Size = New System.Drawing.Size(37, 12)
        Me.Label4110.TabIndex = 212
        Me.Label4110.Text = "Label1"
        '
        'Label4109
        '
        Me.Label4109.AutoSize = True
        Me.Label4109.Location = New System.Drawing.Point(0, 0)
        Me.Label4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4109.Name = "Label4109"
        Me.Label4109.Size = New System.Drawing.Size(37, 12)
        Me.Label4109.TabIndex = 211
        Me.Label4109.Text = "Label1"
        '
        'Label4108
        '
        Me.Label4108.AutoSize = True
        Me.Label4108.Location = New System.Drawing.Point(0, 0)
        Me.Label4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4108.Name = "Label4108"
        Me.Label4108.Size = New System.Drawing.Size(37, 12)
        Me.Label4108.TabIndex = 210
        Me.Label4108.Text = "Label1"
        '
        'Label4107
        '
        Me.Label4107.AutoSize = True
        Me.Label4107.Location = New System.Drawing.Point(0, 0)
        Me.Label4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4107.Name = "Label4107"
        Me.Label4107.Size = New System.Drawing.Size(37, 12)
        Me.Label4107.TabIndex = 209
        Me.Label4107.Text = "Label1"
        '
        'Label4106
        '
        Me.Label4106.AutoSize = True
        Me.Label4106.Location = New System.Drawing.Point(0, 0)
        Me.Label4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4106.Name = "Label4106"
        Me.Label4106.Size = New System.Drawing.Size(37, 12)
        Me.Label4106.TabIndex = 208
        Me.Label4106.Text = "Label1"
        '
        'Label4105
        '
        Me.Label4105.AutoSize = True
        Me.Label4105.Location = New System.Drawing.Point(0, 0)
        Me.Label4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4105.Name = "Label4105"
        Me.Label4105.Size = New System.Drawing.Size(37, 12)
        Me.Label4105.TabIndex = 207
        Me.Label4105.Text = "Label1"
        '
        'Label4104
        '
        Me.Label4104.AutoSize = True
        Me.Label4104.Location = New System.Drawing.Point(0, 0)
        Me.Label4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4104.Name = "Label4104"
        Me.Label4104.Size = New System.Drawing.Size(37, 12)
        Me.Label4104.TabIndex = 206
        Me.Label4104.Text = "Label1"
        '
        'Label4103
        '
        Me.Label4103.AutoSize = True
        Me.Label4103.Location = New System.Drawing.Point(0, 0)
        Me.Label4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4103.Name = "Label4103"
        Me.Label4103.Size = New System.Drawing.Size(37, 12)
        Me.Label4103.TabIndex = 205
        Me.Label4103.Text = "Label1"
        '
        'Label4102
        '
        Me.Label4102.AutoSize = True
        Me.Label4102.Location = New System.Drawing.Point(0, 0)
        Me.Label4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4102.Name = "Label4102"
        Me.Label4102.Size = New System.Drawing.Size(37, 12)
        Me.Label4102.TabIndex = 204
        Me.Label4102.Text = "Label1"
        '
        'Label4101
        '
        Me.Label4101.AutoSize = True
        Me.Label4101.Location = New System.Drawing.Point(0, 0)
        Me.Label4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4101.Name = "Label4101"
        Me.Label4101.Size = New System.Drawing.Size(37, 12)
        Me.Label4101.TabIndex = 203
        Me.Label4101.Text = "Label1"
        '
        'Label4100
        '
        Me.Label4100.AutoSize = True
        Me.Label4100.Location = New System.Drawing.Point(0, 0)
        Me.Label4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4100.Name = "Label4100"
        Me.Label4100.Size = New System.Drawing.Size(37, 12)
        Me.Label4100.TabIndex = 202
        Me.Label4100.Text = "Label1"
        '
        'Label499
        '
        Me.Label499.AutoSize = True
        Me.Label499.Location = New System.Drawing.Point(0, 0)
        Me.Label499.Margin = New System.Windows.Forms.Padding(0)
        Me.Label499.Name = "Label499"
        Me.Label499.Size = New System.Drawing.Size(37, 12)
        Me.Label499.TabIndex = 201
        Me.Label499.Text = "Label1"
        '
        'Label498
        '
        Me.Label498.AutoSize = True
        Me.Label498.Location = New System.Drawing.Point(0, 0)
        Me.Label498.Margin = New System.Windows.Forms.Padding(0)
        Me.Label498.Name = "Label498"
        Me.Label498.Size = New System.Drawing.Size(37, 12)
        Me.Label498.TabIndex = 200
        Me.Label498.Text = "Label1"
        '
        'Label497
        '
        Me.Label497.AutoSize = True
        Me.Label497.Location = New System.Drawing.Point(0, 0)
        Me.Label497.Margin = New System.Windows.Forms.Padding(0)
        Me.Label497.Name = "Label497"
        Me.Label497.Size = New System.Drawing.Size(37, 12)
        Me.Label497.TabIndex = 199
        Me.Label497.Text = "Label1"
        '
        'Label496
        '
        Me.Label496.AutoSize = True
        Me.Label496.Location = New System.Drawing.Point(0, 0)
        Me.Label496.Margin = New System.Windows.Forms.Padding(0)
        Me.Label496.Name = "Label496"
        Me.Label496.Size = New System.Drawing.Size(37, 12)
        Me.Label496.TabIndex = 198
        Me.Label496.Text = "Label1"
        '
        'Label495
        '
        Me.Label495.AutoSize = True
        Me.Label495.Location = New System.Drawing.Point(0, 0)
        Me.Label495.Margin = New System.Windows.Forms.Padding(0)
        Me.Label495.Name = "Label495"
        Me.Label495.Size = New System.Drawing.Size(37, 12)
        Me.Label495.TabIndex = 197
        Me.Label495.Text = "Label1"
        '
        'Label494
        '
        Me.Label494.AutoSize = True
        Me.Label494.Location = New System.Drawing.Point(0, 0)
        Me.Label494.Margin = New System.Windows.Forms.Padding(0)
        Me.Label494.Name = "Label494"
        Me.Label494.Size = New System.Drawing.Size(37, 12)
        Me.Label494.TabIndex = 196
        Me.Label494.Text = "Label1"
        '
        'Label493
        '
        Me.Label493.AutoSize = True
        Me.Label493.Location = New System.Drawing.Point(0, 0)
        Me.Label493.Margin = New System.Windows.Forms.Padding(0)
        Me.Label493.Name = "Label493"
        Me.Label493.Size = New System.Drawing.Size(37, 12)
        Me.Label493.TabIndex = 195
        Me.Label493.Text = "Label1"
        '
        'Label492
        '
        Me.Label492.AutoSize = True
        Me.Label492.Location = New System.Drawing.Point(0, 0)
        Me.Label492.Margin = New System.Windows.Forms.Padding(0)
        Me.Label492.Name = "Label492"
        Me.Label492.Size = New System.Drawing.Size(37, 12)
        Me.Label492.TabIndex = 194
        Me.Label492.Text = "Label1"
        '
        'Label491
        '
        Me.Label491.AutoSize = True
        Me.Label491.Location = New System.Drawing.Point(0, 0)
        Me.Label491.Margin = New System.Windows.Forms.Padding(0)
        Me.Label491.Name = "Label491"
        Me.Label491.Size = New System.Drawing.Size(37, 12)
        Me.Label491.TabIndex = 193
        Me.Label491.Text = "Label1"
        '
        'Label490
        '
        Me.Label490.AutoSize = True
        Me.Label490.Location = New System.Drawing.Point(0, 0)
        Me.Label490.Margin = New System.Windows.Forms.Padding(0)
        Me.Label490.Name = "Label490"
        Me.Label490.Size = New System.Drawing.Size(37, 12)
        Me.Label490.TabIndex = 192
        Me.Label490.Text = "Label1"
        '
        'Label489
        '
        Me.Label489.AutoSize = True
        Me.Label489.Location = New System.Drawing.Point(0, 0)
        Me.Label489.Margin = New System.Windows.Forms.Padding(0)
        Me.Label489.Name = "Label489"
        Me.Label489.Size = New System.Drawing.Size(37, 12)
        Me.Label489.TabIndex = 191
        Me.Label489.Text = "Label1"
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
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
        'OptVer0
        '
        Me.OptVer0.AutoSize = True
        Me.OptVer0.Location = New System.Drawing.Point(34, 11)
        Me.OptVer0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer0.Name = "OptVer0"
        Me.OptVer0.Size = New System.Drawing.Size(63, 16)
        Me.OptVer0.TabIndex = 0
        Me.OptVer0.TabStop = True
        Me.OptVer0.Text = "OptVer0"
        Me.OptVer0.UseVisualStyleBackColor = True
        Me.OptVer0.Visible = False
        '
        'Label488
        '
        Me.Label488.AutoSize = True
        Me.Label488.Location = New System.Drawing.Point(0, 0)
        Me.Label488.Margin = New System.Windows.Forms.Padding(0)
        Me.Label488.Name = "Label488"
        Me.Label488.Size = New System.Drawing.Size(37, 12)
        Me.Label488.TabIndex = 190
        Me.Label488.Text = "Label1"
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
        'OptStdPk
        '
        Me.OptStdPk.AutoSize = True
        Me.OptStdPk.Location = New System.Drawing.Point(17, 11)
        Me.OptStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStdPk.Name = "OptStdPk"
        Me.OptStdPk.Size = New System.Drawing.Size(67, 16)
        Me.OptStdPk.TabIndex = 0
        Me.OptStdPk.TabStop = True
        Me.OptStdPk.Text = "OptStdPk"
        Me.OptStdPk.UseVisualStyleBackColor = True
        Me.OptStdPk.Visible = False
        '
        'Label487
        '
        Me.Label487.AutoSize = True
        Me.Label487.Location = New System.Drawing.Point(0, 0)
        Me.Label487.Margin = New System.Windows.Forms.Padding(0)
        Me.Label487.Name = "Label487"
        Me.Label487.Size = New System.Drawing.Size(37, 12)
        Me.Label487.TabIndex = 189
        Me.Label487.Text = "Label1"
        '
        'Label486
        '
        Me.Label486.AutoSize = True
        Me.Label486.Location = New System.Drawing.Point(0, 0)
        Me.Label486.Margin = New System.Windows.Forms.Padding(0)
        Me.Label486.Name = "Label486"
        Me.Label486.Size = New System.Drawing.Size(37, 12)
        Me.Label486.TabIndex = 188
        Me.Label486.Text = "Label1"
        '
        'Label485
        '
        Me.Label485.AutoSize = True
        Me.Label485.Location = New System.Drawing.Point(0, 0)
        Me.Label485.Margin = New System.Windows.Forms.Padding(0)
        Me.Label485.Name = "Label485"
        Me.Label485.Size = New System.Drawing.Size(37, 12)
        Me.Label485.TabIndex = 187
        Me.Label485.Text = "Label1"
        '
        'Label484
        '
        Me.Label484.AutoSize = True
        Me.Label484.Location = New System.Drawing.Point(0, 0)
        Me.Label484.Margin = New System.Windows.Forms.Padding(0)
        Me.Label484.Name = "Label484"
        Me.Label484.Size = New System.Drawing.Size(37, 12)
        Me.Label484.TabIndex = 186
        Me.Label484.Text = "Label1"
        '
        'Label483
        '
        Me.Label483.AutoSize = True
        Me.Label483.Location = New System.Drawing.Point(0, 0)
        Me.Label483.Margin = New System.Windows.Forms.Padding(0)
        Me.Label483.Name = "Label483"
        Me.Label483.Size = New System.Drawing.Size(37, 12)
        Me.Label483.TabIndex = 185
        Me.Label483.Text = "Label1"
        '
        'Label482
        '
        Me.Label482.AutoSize = True
        Me.Label482.Location = New System.Drawing.Point(0, 0)
        Me.Label482.Margin = New System.Windows.Forms.Padding(0)
        Me.Label482.Name = "Label482"
        Me.Label482.Size = New System.Drawing.Size(37, 12)
        Me.Label482.TabIndex = 184
        Me.Label482.Text = "Label1"
        '
        'Label481
        '
        Me.Label481.AutoSize = True
        Me.Label481.Location = New System.Drawing.Point(0, 0)
        Me.Label481.Margin = New System.Windows.Forms.Padding(0)
        Me.Label481.Name = "Label481"
        Me.Label481.Size = New System.Drawing.Size(37, 12)
        Me.Label481.TabIndex = 183
        Me.Label481.Text = "Label1"
        '
        'Label480
        '
        Me.Label480.AutoSize = True
        Me.Label480.Location = New System.Drawing.Point(0, 0)
        Me.Label480.Margin = New System.Windows.Forms.Padding(0)
        Me.Label480.Name = "Label480"
        Me.Label480.Size = New System.Drawing.Size(37, 12)
        Me.Label480.TabIndex = 182
        Me.Label480.Text = "Label1"
        '
        'Label479
        '
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(0, 0)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(37, 12)
        Me.Label479.TabIndex = 181
        Me.Label479.Text = "Label1"
        '
        'Label478
        '
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(0, 0)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(37, 12)
        Me.Label478.TabIndex = 180
        Me.Label478.Text = "Label1"
        '
        'Label477
        '
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(0, 0)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(37, 12)
        Me.Label477.TabIndex = 179
        Me.Label477.Text = "Label1"
        '
        'Label476
        '
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(0, 0)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(37, 12)
        Me.Label476.TabIndex = 178
        Me.Label476.Text = "Label1"
        '
        'Label475
        '
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(0, 0)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(37, 12)
        Me.Label475.TabIndex = 177
        Me.Label475.Text = "Label1"
        '
        'Label474
        '
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(0, 0)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(37, 12)
        Me.Label474.TabIndex = 176
        Me.Label474.Text = "Label1"
        '
        'Label473
        '
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(0, 0)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(37, 12)
        Me.Label473.TabIndex = 175
        Me.Label473.Text = "Label1"
        '
        'Label472
        '
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(0, 0)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(37, 12)
        Me.Label472.TabIndex = 174
        Me.Label472.Text = "Label1"
        '
        'Label471
        '
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(0, 0)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(37, 12)
        Me.Label471.TabIndex = 173
        Me.Label471.Text = "Label1"
        '
        'Label470
        '
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(0, 0)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(37, 12)
        Me.Label470.TabIndex = 172
        Me.Label470.Text = "Label1"
        '
        'Label469
        '
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(0, 0)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(37, 12)
        Me.Label469.TabIndex = 171
        Me.Label469.Text = "Label1"
        '
        'Label468
        '
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(0, 0)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(37, 12)
        Me.Label468.TabIndex = 170
        Me.Label468.Text = "Label1"
        '
        'Label467
        '
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(0, 0)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(37, 12)
        Me.Label467.TabIndex = 169
        Me.Label467.Text = "Label1"
        '
        'Label466
        '
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(0, 0)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(37, 12)
        Me.Label466.TabIndex = 168
        Me.Label466.Text = "Label1"
        '
        'Label465
        '
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(0, 0)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(37, 12)
        Me.Label465.TabIndex = 167
        Me.Label465.Text = "Label1"
        '
        'Label464
        '
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(0, 0)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(37, 12)
        Me.Label464.TabIndex = 166
        Me.Label464.Text = "Label1"
        '
        'Label463
        '
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(0, 0)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(37, 12)
        Me.Label463.TabIndex = 165
        Me.Label463.Text = "Label1"
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(0, 0)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(37, 12)
        Me.Label462.TabIndex = 164
        Me.Label462.Text = "Label1"
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(0, 0)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(37, 12)
        Me.Label461.TabIndex = 163
        Me.Label461.Text = "Label1"
        '
        'Label460
        '
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(0, 0)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(37, 12)
        Me.Label460.TabIndex = 162
        Me.Label460.Text = "Label1"
        '
        'Label459
        '
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(0, 0)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(37, 12)
        Me.Label459.TabIndex = 161
        Me.Label459.Text = "Label1"
        '
        'Label458
        '
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(0, 0)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(37, 12)
        Me.Label458.TabIndex = 160
        Me.Label458.Text = "Label1"
        '
        'Label457
        '
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(0, 0)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(37, 12)
        Me.Label457.TabIndex = 159
        Me.Label457.Text = "Label1"
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(0, 0)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(37, 12)
        Me.Label456.TabIndex = 158
        Me.Label456.Text = "Label1"
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(0, 0)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(37, 12)
        Me.Label455.TabIndex = 157
        Me.Label455.Text = "Label1"
        '
        'Label454
        '
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(0, 0)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(37, 12)
        Me.Label454.TabIndex = 156
        Me.Label454.Text = "Label1"
        '
        'Label453
        '
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(0, 0)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(37, 12)
        Me.Label453.TabIndex = 155
        Me.Label453.Text = "Label1"
        '
        'Label452
        '
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(0, 0)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(37, 12)
        Me.Label452.TabIndex = 154
        Me.Label452.Text = "Label1"
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(0, 0)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(37, 12)
        Me.Label451.TabIndex = 153
        Me.Label451.Text = "Label1"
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
        'OptDpt10
        '
        Me.OptDpt10.AutoSize = True
        Me.OptDpt10.Location = New System.Drawing.Point(14, 35)
        Me.OptDpt10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt10.Name = "OptDpt10"
        Me.OptDpt10.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt10.TabIndex = 10
        Me.OptDpt10.TabStop = True
        Me.OptDpt10.Text = "RadioButton1"
        Me.OptDpt10.UseVisualStyleBackColor = True
        Me.OptDpt10.Visible = False
        '
        'OptDpt9
        '
        Me.OptDpt9.AutoSize = True
        Me.OptDpt9.Location = New System.Drawing.Point(9, 35)
        Me.OptDpt9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt9.Name = "OptDpt9"
        Me.OptDpt9.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt9.TabIndex = 9
        Me.OptDpt9.TabStop = True
        Me.OptDpt9.Text = "RadioButton1"
        Me.OptDpt9.UseVisualStyleBackColor = True
        Me.OptDpt9.Visible = False
        '
        'OptDpt8
        '
        Me.OptDpt8.AutoSize = True
        Me.OptDpt8.Location = New System.Drawing.Point(19, 40)
        Me.OptDpt8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt8.Name = "OptDpt8"
        Me.OptDpt8.Size = New System.Drawing.Size(63, 16)
        Me.OptDpt8.TabIndex = 8
        Me.OptDpt8.TabStop = True
        Me.OptDpt8.Text = "OptDpt8"
        Me.OptDpt8.UseVisualStyleBackColor = True
        Me.OptDpt8.Visible = False
        '
        'OptDpt7
        '
        Me.OptDpt7.AutoSize = True
        Me.OptDpt7.Location = New System.Drawing.Point(11, 35)
        Me.OptDpt7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt7.Name = "OptDpt7"
        Me.OptDpt7.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt7.TabIndex = 7
        Me.OptDpt7.TabStop = True
        Me.OptDpt7.Text = "RadioButton1"
        Me.OptDpt7.UseVisualStyleBackColor = True
        Me.OptDpt7.Visible = False
        '
        'OptDpt6
        '
        Me.OptDpt6.AutoSize = True
        Me.OptDpt6.Location = New System.Drawing.Point(12, 37)
        Me.OptDpt6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt6.Name = "OptDpt6"
        Me.OptDpt6.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt6.TabIndex = 6
        Me.OptDpt6.TabStop = True
        Me.OptDpt6.Text = "RadioButton1"
        Me.OptDpt6.UseVisualStyleBackColor = True
        Me.OptDpt6.Visible = False
        '
        'OptDpt5
        '
        Me.OptDpt5.AutoSize = True
        Me.OptDpt5.Location = New System.Drawing.Point(22, 41)
        Me.OptDpt5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt5.Name = "OptDpt5"
        Me.OptDpt5.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt5.TabIndex = 5
        Me.OptDpt5.TabStop = True
        Me.OptDpt5.Text = "RadioButton1"
        Me.OptDpt5.UseVisualStyleBackColor = True
        Me.OptDpt5.Visible = False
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
        'OptPrtKind2
        '
        Me.OptPrtKind2.AutoSize = True
        Me.OptPrtKind2.Location = New System.Drawing.Point(-2, 30)
        Me.OptPrtKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind2.Name = "OptPrtKind2"
        Me.OptPrtKind2.Size = New System.Drawing.Size(89, 16)
        Me.OptPrtKind2.TabIndex = 2
        Me.OptPrtKind2.TabStop = True
        Me.OptPrtKind2.Text = "RadioButton1"
        Me.OptPrtKind2.UseVisualStyleBackColor = True
        Me.OptPrtKind2.Visible = False
        '
        'OptPrtKind1
        '
        Me.OptPrtKind1.AutoSize = True
        Me.OptPrtKind1.Location = New System.Drawing.Point(0, 27)
        Me.OptPrtKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind1.Name = "OptPrtKind1"
        Me.OptPrtKind1.Size = New System.Drawing.Size(89, 16)
        Me.OptPrtKind1.TabIndex = 1
        Me.OptPrtKind1.TabStop = True
        Me.OptPrtKind1.Text = "RadioButton1"
        Me.OptPrtKind1.UseVisualStyleBackColor = True
        Me.OptPrtKind1.Visible = False
        '
        'OptPrtKind0
        '
        Me.OptPrtKind0.AutoSize = True
        Me.OptPrtKind0.Location = New System.Drawing.Point(-1, 14)
        Me.OptPrtKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind0.Name = "OptPrtKind0"
        Me.OptPrtKind0.Size = New System.Drawing.Size(82, 16)
        Me.OptPrtKind0.TabIndex = 0
        Me.OptPrtKind0.TabStop = True
        Me.OptPrtKind0.Text = "OptPrtKind0"
        Me.OptPrtKind0.UseVisualStyleBackColor = True
        Me.OptPrtKind0.Visible = False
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
        'OptVer1
        '
        Me.OptVer1.AutoSize = True
        Me.OptVer1.Location = New System.Drawing.Point(1, 22)
        Me.OptVer1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer1.Name = "OptVer1"
        Me.OptVer1.Size = New System.Drawing.Size(89, 16)
        Me.OptVer1.TabIndex = 1
        Me.OptVer1.TabStop = True
        Me.OptVer1.Text = "RadioButton1"
        Me.OptVer1.UseVisualStyleBackColor = True
        Me.OptVer1.Visible = False
        '
        'OptDpt4
        '
        Me.OptDpt4.AutoSize = True
        Me.OptDpt4.Location = New System.Drawing.Point(14, 33)
        Me.OptDpt4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt4.Name = "OptDpt4"
        Me.OptDpt4.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt4.TabIndex = 4
        Me.OptDpt4.TabStop = True
        Me.OptDpt4.Text = "RadioButton1"
        Me.OptDpt4.UseVisualStyleBackColor = True
        Me.OptDpt4.Visible = False
        '
        'OptNoStd
        '
        Me.OptNoStd.AutoSize = True
        Me.OptNoStd.Location = New System.Drawing.Point(6, 27)
        Me.OptNoStd.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNoStd.Name = "OptNoStd"
        Me.OptNoStd.Size = New System.Drawing.Size(69, 16)
        Me.OptNoStd.TabIndex = 1
        Me.OptNoStd.TabStop = True
        Me.OptNoStd.Text = "OptNoStd"
        Me.OptNoStd.UseVisualStyleBackColor = True
        Me.OptNoStd.Visible = False
        '
        'OptWhouse
        '
        Me.OptWhouse.AutoSize = True
        Me.OptWhouse.Location = New System.Drawing.Point(13, 26)
        Me.OptWhouse.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWhouse.Name = "OptWhouse"
        Me.OptWhouse.Size = New System.Drawing.Size(78, 16)
        Me.OptWhouse.TabIndex = 1
        Me.OptWhouse.TabStop = True
        Me.OptWhouse.Text = "OptWhouse"
        Me.OptWhouse.UseVisualStyleBackColor = True
        Me.OptWhouse.Visible = False
        '
        'OptFcty
        '
        Me.OptFcty.AutoSize = True
        Me.OptFcty.Location = New System.Drawing.Point(18, 13)
        Me.OptFcty.Margin = New System.Windows.Forms.Padding(0)
        Me.OptFcty.Name = "OptFcty"
        Me.OptFcty.Size = New System.Drawing.Size(60, 16)
        Me.OptFcty.TabIndex = 0
        Me.OptFcty.TabStop = True
        Me.OptFcty.Text = "OptFcty"
        Me.OptFcty.UseVisualStyleBackColor = True
        Me.OptFcty.Visible = False
        '
        'OptItem8
        '
        Me.OptItem8.AutoSize = True
        Me.OptItem8.Location = New System.Drawing.Point(6, 31)
        Me.OptItem8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem8.Name = "OptItem8"
        Me.OptItem8.Size = New System.Drawing.Size(89, 16)
        Me.OptItem8.TabIndex = 8
        Me.OptItem8.TabStop = True
        Me.OptItem8.Text = "RadioButton1"
        Me.OptItem8.UseVisualStyleBackColor = True
        Me.OptItem8.Visible = False
        '
        'OptItem7
        '
        Me.OptItem7.AutoSize = True
        Me.OptItem7.Location = New System.Drawing.Point(8, 33)
        Me.OptItem7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem7.Name = "OptItem7"
        Me.OptItem7.Size = New System.Drawing.Size(89, 16)
        Me.OptItem7.TabIndex = 7
        Me.OptItem7.TabStop = True
        Me.OptItem7.Text = "RadioButton1"
        Me.OptItem7.UseVisualStyleBackColor = True
        Me.OptItem7.Visible = False
        '
        'OptItem6
        '
        Me.OptItem6.AutoSize = True
        Me.OptItem6.Location = New System.Drawing.Point(7, 34)
        Me.OptItem6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem6.Name = "OptItem6"
        Me.OptItem6.Size = New System.Drawing.Size(89, 16)
        Me.OptItem6.TabIndex = 6
        Me.OptItem6.TabStop = True
        Me.OptItem6.Text = "RadioButton1"
        Me.OptItem6.UseVisualStyleBackColor = True
        Me.OptItem6.Visible = False
        '
        'OptItem5
        '
        Me.OptItem5.AutoSize = True
        Me.OptItem5.Location = New System.Drawing.Point(8, 34)
        Me.OptItem5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem5.Name = "OptItem5"
        Me.OptItem5.Size = New System.Drawing.Size(89, 16)
        Me.OptItem5.TabIndex = 5
        Me.OptItem5.TabStop = True
        Me.OptItem5.Text = "RadioButton1"
        Me.OptItem5.UseVisualStyleBackColor = True
        Me.OptItem5.Visible = False
        '
        'OptDpt2
        '
        Me.OptDpt2.AutoSize = True
        Me.OptDpt2.Location = New System.Drawing.Point(8, 37)
        Me.OptDpt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt2.Name = "OptDpt2"
        Me.OptDpt2.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt2.TabIndex = 2
        Me.OptDpt2.TabStop = True
        Me.OptDpt2.Text = "RadioButton1"
        Me.OptDpt2.UseVisualStyleBackColor = True
        Me.OptDpt2.Visible = False
        '
        'OptItem4
        '
        Me.OptItem4.AutoSize = True
        Me.OptItem4.Location = New System.Drawing.Point(7, 31)
        Me.OptItem4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem4.Name = "OptItem4"
        Me.OptItem4.Size = New System.Drawing.Size(89, 16)
        Me.OptItem4.TabIndex = 4
        Me.OptItem4.TabStop = True
        Me.OptItem4.Text = "RadioButton1"
        Me.OptItem4.UseVisualStyleBackColor = True
        Me.OptItem4.Visible = False
        '
        'OptItem2
        '
        Me.OptItem2.AutoSize = True
        Me.OptItem2.Location = New System.Drawing.Point(5, 31)
        Me.OptItem2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem2.Name = "OptItem2"
        Me.OptItem2.Size = New System.Drawing.Size(89, 16)
        Me.OptItem2.TabIndex = 2
        Me.OptItem2.TabStop = True
        Me.OptItem2.Text = "RadioButton1"
        Me.OptItem2.UseVisualStyleBackColor = True
        Me.OptItem2.Visible = False
        '
        'OptItem1
        '
        Me.OptItem1.AutoSize = True
        Me.OptItem1.Location = New System.Drawing.Point(4, 30)
        Me.OptItem1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem1.Name = "OptItem1"
        Me.OptItem1.Size = New System.Drawing.Size(89, 16)
        Me.OptItem1.TabIndex = 1
        Me.OptItem1.TabStop = True
        Me.OptItem1.Text = "RadioButton1"
        Me.OptItem1.UseVisualStyleBackColor = True
        Me.OptItem1.Visible = False
        '
        'OptItem0
        '
        Me.OptItem0.AutoSize = True
        Me.OptItem0.Location = New System.Drawing.Point(10, 12)
        Me.OptItem0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem0.Name = "OptItem0"
        Me.OptItem0.Size = New System.Drawing.Size(67, 16)
        Me.OptItem0.TabIndex = 0
        Me.OptItem0.TabStop = True
        Me.OptItem0.Text = "OptItem0"
        Me.OptItem0.UseVisualStyleBackColor = True
        Me.OptItem0.Visible = False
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
        'OptDpt3
        '
        Me.OptDpt3.AutoSize = True
        Me.OptDpt3.Location = New System.Drawing.Point(6, 25)
        Me.OptDpt3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt3.Name = "OptDpt3"
        Me.OptDpt3.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt3.TabIndex = 3
        Me.OptDpt3.TabStop = True
        Me.OptDpt3.Text = "RadioButton1"
        Me.OptDpt3.UseVisualStyleBackColor = True
        Me.OptDpt3.Visible = False
        '
        'OptDpt0
        '
        Me.OptDpt0.AutoSize = True
        Me.OptDpt0.Location = New System.Drawing.Point(41, 10)
        Me.OptDpt0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt0.Name = "OptDpt0"
        Me.OptDpt0.Size = New System.Drawing.Size(63, 16)
        Me.OptDpt0.TabIndex = 0
        Me.OptDpt0.TabStop = True
        Me.OptDpt0.Text = "OptDpt0"
        Me.OptDpt0.UseVisualStyleBackColor = True
        Me.OptDpt0.Visible = False
        '
        'OptItem3
        '
        Me.OptItem3.AutoSize = True
        Me.OptItem3.Location = New System.Drawing.Point(6, 36)
        Me.OptItem3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem3.Name = "OptItem3"
        Me.OptItem3.Size = New System.Drawing.Size(89, 16)
        Me.OptItem3.TabIndex = 3
        Me.OptItem3.TabStop = True
        Me.OptItem3.Text = "RadioButton1"
        Me.OptItem3.UseVisualStyleBackColor = True
        Me.OptItem3.Visible = False
        '
        'OptDpt1
        '
        Me.OptDpt1.AutoSize = True
        Me.OptDpt1.Location = New System.Drawing.Point(8, 35)
        Me.OptDpt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt1.Name = "OptDpt1"
        Me.OptDpt1.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt1.TabIndex = 1
        Me.OptDpt1.TabStop = True
        Me.OptDpt1.Text = "RadioButton1"
        Me.OptDpt1.UseVisualStyleBackColor = True
        Me.OptDpt1.Visible = False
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
        'OptDocKind20
        '
        Me.OptDocKind20.AutoSize = True
        Me.OptDocKind20.Location = New System.Drawing.Point(16, 51)
        Me.OptDocKind20.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind20.Name = "OptDocKind20"
        Me.OptDocKind20.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind20.TabIndex = 8348
        Me.OptDocKind20.TabStop = True
        Me.OptDocKind20.Text = "RadioButton1"
        Me.OptDocKind20.UseVisualStyleBackColor = True
        Me.OptDocKind20.Visible = False
        '
        'OptDocKind19
        '
        Me.OptDocKind19.AutoSize = True
        Me.OptDocKind19.Location = New System.Drawing.Point(7, 55)
        Me.OptDocKind19.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind19.Name = "OptDocKind19"
        Me.OptDocKind19.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind19.TabIndex = 8347
        Me.OptDocKind19.TabStop = True
        Me.OptDocKind19.Text = "RadioButton1"
        Me.OptDocKind19.UseVisualStyleBackColor = True
        Me.OptDocKind19.Visible = False
        '
        'OptDocKind18
        '
        Me.OptDocKind18.AutoSize = True
        Me.OptDocKind18.Location = New System.Drawing.Point(9, 52)
        Me.OptDocKind18.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind18.Name = "OptDocKind18"
        Me.OptDocKind18.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind18.TabIndex = 8346
        Me.OptDocKind18.TabStop = True
        Me.OptDocKind18.Text = "RadioButton1"
        Me.OptDocKind18.UseVisualStyleBackColor = True
        Me.OptDocKind18.Visible = False
        '
        'OptDocKind17
        '
        Me.OptDocKind17.AutoSize = True
        Me.OptDocKind17.Location = New System.Drawing.Point(6, 59)
        Me.OptDocKind17.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind17.Name = "OptDocKind17"
        Me.OptDocKind17.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind17.TabIndex = 8345
        Me.OptDocKind17.TabStop = True
        Me.OptDocKind17.Text = "RadioButton1"
        Me.OptDocKind17.UseVisualStyleBackColor = True
        Me.OptDocKind17.Visible = False
        '
        'OptDocKind16
        '
        Me.OptDocKind16.AutoSize = True
        Me.OptDocKind16.Location = New System.Drawing.Point(72, 72)
        Me.OptDocKind16.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind16.Name = "OptDocKind16"
        Me.OptDocKind16.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind16.TabIndex = 8344
        Me.OptDocKind16.TabStop = True
        Me.OptDocKind16.Text = "RadioButton1"
        Me.OptDocKind16.UseVisualStyleBackColor = True
        Me.OptDocKind16.Visible = False
        '
        'OptDocKind15
        '
        Me.OptDocKind15.AutoSize = True
        Me.OptDocKind15.Location = New System.Drawing.Point(64, 64)
        Me.OptDocKind15.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind15.Name = "OptDocKind15"
        Me.OptDocKind15.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind15.TabIndex = 8343
        Me.OptDocKind15.TabStop = True
        Me.OptDocKind15.Text = "RadioButton1"
        Me.OptDocKind15.UseVisualStyleBackColor = True
        Me.OptDocKind15.Visible = False
        '
        'OptRmk1
        '
        Me.OptRmk1.AutoSize = True
        Me.OptRmk1.Location = New System.Drawing.Point(-4, 33)
        Me.OptRmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk1.Name = "OptRmk1"
        Me.OptRmk1.Size = New System.Drawing.Size(89, 16)
        Me.OptRmk1.TabIndex = 1
        Me.OptRmk1.TabStop = True
        Me.OptRmk1.Text = "RadioButton1"
        Me.OptRmk1.UseVisualStyleBackColor = True
        Me.OptRmk1.Visible = False
        '
        'OptRmk0
        '
        Me.OptRmk0.AutoSize = True
        Me.OptRmk0.Location = New System.Drawing.Point(14, 15)
        Me.OptRmk0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk0.Name = "OptRmk0"
        Me.OptRmk0.Size = New System.Drawing.Size(69, 16)
        Me.OptRmk0.TabIndex = 0
        Me.OptRmk0.TabStop = True
        Me.OptRmk0.Text = "OptRmk0"
        Me.OptRmk0.UseVisualStyleBackColor = True
        Me.OptRmk0.Visible = False
        '
        'OptDocKind14
        '
        Me.OptDocKind14.AutoSize = True
        Me.OptDocKind14.Location = New System.Drawing.Point(56, 56)
        Me.OptDocKind14.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind14.Name = "OptDocKind14"
        Me.OptDocKind14.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind14.TabIndex = 8342
        Me.OptDocKind14.TabStop = True
        Me.OptDocKind14.Text = "RadioButton1"
        Me.OptDocKind14.UseVisualStyleBackColor = True
        Me.OptDocKind14.Visible = False
        '
        'OptDocKind13
        '
        Me.OptDocKind13.AutoSize = True
        Me.OptDocKind13.Location = New System.Drawing.Point(48, 48)
        Me.OptDocKind13.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind13.Name = "OptDocKind13"
        Me.OptDocKind13.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind13.TabIndex = 8341
        Me.OptDocKind13.TabStop = True
        Me.OptDocKind13.Text = "RadioButton1"
        Me.OptDocKind13.UseVisualStyleBackColor = True
        Me.OptDocKind13.Visible = False
        '
        'OptDocKind11
        '
        Me.OptDocKind11.AutoSize = True
        Me.OptDocKind11.Location = New System.Drawing.Point(32, 32)
        Me.OptDocKind11.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind11.Name = "OptDocKind11"
        Me.OptDocKind11.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind11.TabIndex = 8339
        Me.OptDocKind11.TabStop = True
        Me.OptDocKind11.Text = "RadioButton1"
        Me.OptDocKind11.UseVisualStyleBackColor = True
        Me.OptDocKind11.Visible = False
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
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(181, 182)
        Me.CmdHelp.Name = "CmdHelp"
        Me.HelpProvider1.SetShowHelp(Me.CmdHelp, True)
        Me.CmdHelp.Size = New System.Drawing.Size(78, 26)
        Me.CmdHelp.TabIndex = 16552
        Me.CmdHelp.Text = "CmdHelp"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.Visible = False
        '
        'OptDocKind12
        '
        Me.OptDocKind12.AutoSize = True
        Me.OptDocKind12.Location = New System.Drawing.Point(40, 40)
        Me.OptDocKind12.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind12.Name = "OptDocKind12"
        Me.OptDocKind12.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind12.TabIndex = 8340
        Me.OptDocKind12.TabStop = True
        Me.OptDocKind12.Text = "RadioButton1"
        Me.OptDocKind12.UseVisualStyleBackColor = True
        Me.OptDocKind12.Visible = False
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
        'OptDocKind10
        '
        Me.OptDocKind10.AutoSize = True
        Me.OptDocKind10.Location = New System.Drawing.Point(24, 24)
        Me.OptDocKind10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind10.Name = "OptDocKind10"
        Me.OptDocKind10.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind10.TabIndex = 8338
        Me.OptDocKind10.TabStop = True
        Me.OptDocKind10.Text = "RadioButton1"
        Me.OptDocKind10.UseVisualStyleBackColor = True
        Me.OptDocKind10.Visible = False
        '
        'OptDocKind9
        '
        Me.OptDocKind9.AutoSize = True
        Me.OptDocKind9.Location = New System.Drawing.Point(24, 60)
        Me.OptDocKind9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind9.Name = "OptDocKind9"
        Me.OptDocKind9.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind9.TabIndex = 8337
        Me.OptDocKind9.TabStop = True
        Me.OptDocKind9.Text = "RadioButton1"
        Me.OptDocKind9.UseVisualStyleBackColor = True
        Me.OptDocKind9.Visible = False
        '
        'OptDocKind8
        '
        Me.OptDocKind8.AutoSize = True
        Me.OptDocKind8.Location = New System.Drawing.Point(11, 55)
        Me.OptDocKind8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind8.Name = "OptDocKind8"
        Me.OptDocKind8.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind8.TabIndex = 8336
        Me.OptDocKind8.TabStop = True
        Me.OptDocKind8.Text = "RadioButton1"
        Me.OptDocKind8.UseVisualStyleBackColor = True
        Me.OptDocKind8.Visible = False
        '
        'OptDocKind7
        '
        Me.OptDocKind7.AutoSize = True
        Me.OptDocKind7.Location = New System.Drawing.Point(6, 55)
        Me.OptDocKind7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind7.Name = "OptDocKind7"
        Me.OptDocKind7.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind7.TabIndex = 8335
        Me.OptDocKind7.TabStop = True
        Me.OptDocKind7.Text = "RadioButton1"
        Me.OptDocKind7.UseVisualStyleBackColor = True
        Me.OptDocKind7.Visible = False
        '
        'OptDocKind6
        '
        Me.OptDocKind6.AutoSize = True
        Me.OptDocKind6.Location = New System.Drawing.Point(66, 73)
        Me.OptDocKind6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind6.Name = "OptDocKind6"
        Me.OptDocKind6.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind6.TabIndex = 8334
        Me.OptDocKind6.TabStop = True
        Me.OptDocKind6.Text = "RadioButton1"
        Me.OptDocKind6.UseVisualStyleBackColor = True
        Me.OptDocKind6.Visible = False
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
        'OptDocKind5
        '
        Me.OptDocKind5.AutoSize = True
        Me.OptDocKind5.Location = New System.Drawing.Point(58, 65)
        Me.OptDocKind5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind5.Name = "OptDocKind5"
        Me.OptDocKind5.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind5.TabIndex = 8333
        Me.OptDocKind5.TabStop = True
        Me.OptDocKind5.Text = "RadioButton1"
        Me.OptDocKind5.UseVisualStyleBackColor = True
        Me.OptDocKind5.Visible = False
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(0, 0)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(37, 12)
        Me.Label450.TabIndex = 152
        Me.Label450.Text = "Label1"
        '
        'OptDocKind4
        '
        Me.OptDocKind4.AutoSize = True
        Me.OptDocKind4.Location = New System.Drawing.Point(50, 57)
        Me.OptDocKind4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind4.Name = "OptDocKind4"
        Me.OptDocKind4.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind4.TabIndex = 8332
        Me.OptDocKind4.TabStop = True
        Me.OptDocKind4.Text = "RadioButton1"
        Me.OptDocKind4.UseVisualStyleBackColor = True
        Me.OptDocKind4.Visible = False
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
        'OptStk2
        '
        Me.OptStk2.AutoSize = True
        Me.OptStk2.Location = New System.Drawing.Point(0, 23)
        Me.OptStk2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStk2.Name = "OptStk2"
        Me.OptStk2.Size = New System.Drawing.Size(89, 16)
        Me.OptStk2.TabIndex = 1
        Me.OptStk2.TabStop = True
        Me.OptStk2.Text = "RadioButton1"
        Me.OptStk2.UseVisualStyleBackColor = True
        Me.OptStk2.Visible = False
        '
        'OptStk1
        '
        Me.OptStk1.AutoSize = True
        Me.OptStk1.Location = New System.Drawing.Point(16, 10)
        Me.OptStk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStk1.Name = "OptStk1"
        Me.OptStk1.Size = New System.Drawing.Size(61, 16)
        Me.OptStk1.TabIndex = 0
        Me.OptStk1.TabStop = True
        Me.OptStk1.Text = "OptStk1"
        Me.OptStk1.UseVisualStyleBackColor = True
        Me.OptStk1.Visible = False
        '
        'OptDocKind3
        '
        Me.OptDocKind3.AutoSize = True
        Me.OptDocKind3.Location = New System.Drawing.Point(42, 49)
        Me.OptDocKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind3.Name = "OptDocKind3"
        Me.OptDocKind3.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind3.TabIndex = 8331
        Me.OptDocKind3.TabStop = True
        Me.OptDocKind3.Text = "RadioButton1"
        Me.OptDocKind3.UseVisualStyleBackColor = True
        Me.OptDocKind3.Visible = False
        '
        'OptDocKind2
        '
        Me.OptDocKind2.AutoSize = True
        Me.OptDocKind2.Location = New System.Drawing.Point(34, 41)
        Me.OptDocKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind2.Name = "OptDocKind2"
        Me.OptDocKind2.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind2.TabIndex = 8330
        Me.OptDocKind2.TabStop = True
        Me.OptDocKind2.Text = "RadioButton1"
        Me.OptDocKind2.UseVisualStyleBackColor = True
        Me.OptDocKind2.Visible = False
        '
        'OptDocKind1
        '
        Me.OptDocKind1.AutoSize = True
        Me.OptDocKind1.Location = New System.Drawing.Point(26, 33)
        Me.OptDocKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind1.Name = "OptDocKind1"
        Me.OptDocKind1.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind1.TabIndex = 8329
        Me.OptDocKind1.TabStop = True
        Me.OptDocKind1.Text = "RadioButton1"
        Me.OptDocKind1.UseVisualStyleBackColor = True
        Me.OptDocKind1.Visible = False
        '
        'OptDocKind0
        '
        Me.OptDocKind0.AutoSize = True
        Me.OptDocKind0.Location = New System.Drawing.Point(63, 12)
        Me.OptDocKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind0.Name = "OptDocKind0"
        Me.OptDocKind0.Size = New System.Drawing.Size(88, 16)
        Me.OptDocKind0.TabIndex = 8328
        Me.OptDocKind0.TabStop = True
        Me.OptDocKind0.Text = "OptDocKind0"
        Me.OptDocKind0.UseVisualStyleBackColor = True
        Me.OptDocKind0.Visible = False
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
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(0, 0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(50, 22)
        Me.Text4110.TabIndex = 151
        Me.Text4110.Text = "TextBox1"
        '
        'LblHelp
        '
        Me.LblHelp.AutoSize = True
        Me.LblHelp.Location = New System.Drawing.Point(262, 189)
        Me.LblHelp.Name = "LblHelp"
        Me.LblHelp.Size = New System.Drawing.Size(43, 12)
        Me.LblHelp.TabIndex = 16553
        Me.LblHelp.Text = "LblHelp"
        Me.LblHelp.Visible = False
        '
        'TextFlash
        '
        Me.TextFlash.Location = New System.Drawing.Point(480, 198)
        Me.TextFlash.Name = "TextFlash"
        Me.TextFlash.Size = New System.Drawing.Size(65, 22)
        Me.TextFlash.TabIndex = 16551
        Me.TextFlash.Text = "TextFlash"
        Me.TextFlash.Visible = False
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.Label449)
        Me.Panel4.Controls.Add(Me.Label448)
        Me.Panel4.Controls.Add(Me.Label447)
        Me.Panel4.Controls.Add(Me.Label446)
        Me.Panel4.Controls.Add(Me.Label445)
        Me.Panel4.Controls.Add(Me.Label444)
        Me.Panel4.Controls.Add(Me.Label443)
        Me.Panel4.Controls.Add(Me.Label442)
        Me.Panel4.Controls.Add(Me.Label441)
        Me.Panel4.Controls.Add(Me.Label4110)
        Me.Panel4.Controls.Add(Me.Label4109)
        Me.Panel4.Controls.Add(Me.Label4108)
        Me.Panel4.Controls.Add(Me.Label4107)
        Me.Panel4.Controls.Add(Me.Label4106)
        Me.Panel4.Controls.Add(Me.Label4105)
        Me.Panel4.Controls.Add(Me.Label4104)
        Me.Panel4.Controls.Add(Me.Label4103)
        Me.Panel4.Controls.Add(Me.Label4102)
        Me.Panel4.Controls.Add(Me.Label4101)
        Me.Panel4.Controls.Add(Me.Label4100)
        Me.Panel4.Controls.Add(Me.Label499)
        Me.Panel4.Controls.Add(Me.Label498)
        Me.Panel4.Controls.Add(Me.Label497)
        Me.Panel4.Controls.Add(Me.Label496)
        Me.Panel4.Controls.Add(Me.Label495)
        Me.Panel4.Controls.Add(Me.Label494)
        Me.Panel4.Controls.Add(Me.Label493)
        Me.Panel4.Controls.Add(Me.Label492)
        Me.Panel4.Controls.Add(Me.Label491)
        Me.Panel4.Controls.Add(Me.Label490)
        Me.Panel4.Controls.Add(Me.Label489)
        Me.Panel4.Controls.Add(Me.Label488)
        Me.Panel4.Controls.Add(Me.Label487)
        Me.Panel4.Controls.Add(Me.Label486)
        Me.Panel4.Controls.Add(Me.Label485)
        Me.Panel4.Controls.Add(Me.Label484)
        Me.Panel4.Controls.Add(Me.Label483)
        Me.Panel4.Controls.Add(Me.Label482)
        Me.Panel4.Controls.Add(Me.Label481)
        Me.Panel4.Controls.Add(Me.Label480)
        Me.Panel4.Controls.Add(Me.Label479)
        Me.Panel4.Controls.Add(Me.Label478)
        Me.Panel4.Controls.Add(Me.Label477)
        Me.Panel4.Controls.Add(Me.Label476)
        Me.Panel4.Controls.Add(Me.Label475)
        Me.Panel4.Controls.Add(Me.Label474)
        Me.Panel4.Controls.Add(Me.Label473)
        Me.Panel4.Controls.Add(Me.Label472)
        Me.Panel4.Controls.Add(Me.Label471)
        Me.Panel4.Controls.Add(Me.Label470)
        Me.Panel4.Controls.Add(Me.Label469)
        Me.Panel4.Controls.Add(Me.Label468)
        Me.Panel4.Controls.Add(Me.Label467)
        Me.Panel4.Controls.Add(Me.Label466)
        Me.Panel4.Controls.Add(Me.Label465)
        Me.Panel4.Controls.Add(Me.Label464)
        Me.Panel4.Controls.Add(Me.Label463)
        Me.Panel4.Controls.Add(Me.Label462)
        Me.Panel4.Controls.Add(Me.Label461)
        Me.Panel4.Controls.Add(Me.Label460)
        Me.Panel4.Controls.Add(Me.Label459)
        Me.Panel4.Controls.Add(Me.Label458)
        Me.Panel4.Controls.Add(Me.Label457)
        Me.Panel4.Controls.Add(Me.Label456)
        Me.Panel4.Controls.Add(Me.Label455)
        Me.Panel4.Controls.Add(Me.Label454)
        Me.Panel4.Controls.Add(Me.Label453)
        Me.Panel4.Controls.Add(Me.Label452)
        Me.Panel4.Controls.Add(Me.Label451)
        Me.Panel4.Controls.Add(Me.Label450)
        Me.Panel4.Controls.Add(Me.Text4110)
        Me.Panel4.Controls.Add(Me.Text4109)
        Me.Panel4.Controls.Add(Me.Text4108)
        Me.Panel4.Controls.Add(Me.Text4107)
        Me.Panel4.Controls.Add(Me.Text4106)
        Me.Panel4.Controls.Add(Me.Text4105)
        Me.Panel4.Controls.Add(Me.Text4104)
        Me.Panel4.Controls.Add(Me.Text4103)
        Me.Panel4.Controls.Add(Me.Text4102)
        Me.Panel4.Controls.Add(Me.Text4101)
        Me.Panel4.Controls.Add(Me.Text4100)
        Me.Panel4.Controls.Add(Me.Text499)
        Me.Panel4.Controls.Add(Me.Text498)
        Me.Panel4.Controls.Add(Me.Text497)
        Me.Panel4.Controls.Add(Me.Text496)
        Me.Panel4.Controls.Add(Me.Text495)
        Me.Panel4.Controls.Add(Me.Text494)
        Me.Panel4.Controls.Add(Me.Text493)
        Me.Panel4.Controls.Add(Me.Text492)
        Me.Panel4.Controls.Add(Me.Text491)
        Me.Panel4.Controls.Add(Me.Text490)
        Me.Panel4.Controls.Add(Me.Text489)
        Me.Panel4.Controls.Add(Me.Text488)
        Me.Panel4.Controls.Add(Me.Text487)
        Me.Panel4.Controls.Add(Me.Text486)
        Me.Panel4.Controls.Add(Me.Text485)
        Me.Panel4.Controls.Add(Me.Text484)
        Me.Panel4.Controls.Add(Me.Text483)
    End Sub

End Class
