Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Text432.Location = New System.Drawing.Point(590, 594)
        Me.Text432.Margin = New System.Windows.Forms.Padding(0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(58, 22)
        Me.Text432.TabIndex = 16076
        Me.Text432.Text = "TextBox1"
        Me.Text432.Visible = False
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(582, 586)
        Me.Text431.Margin = New System.Windows.Forms.Padding(0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(58, 22)
        Me.Text431.TabIndex = 16075
        Me.Text431.Text = "TextBox1"
        Me.Text431.Visible = False
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(574, 578)
        Me.Text430.Margin = New System.Windows.Forms.Padding(0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(58, 22)
        Me.Text430.TabIndex = 16074
        Me.Text430.Text = "TextBox1"
        Me.Text430.Visible = False
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(566, 570)
        Me.Text429.Margin = New System.Windows.Forms.Padding(0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(58, 22)
        Me.Text429.TabIndex = 16073
        Me.Text429.Text = "TextBox1"
        Me.Text429.Visible = False
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(558, 562)
        Me.Text428.Margin = New System.Windows.Forms.Padding(0)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(58, 22)
        Me.Text428.TabIndex = 16072
        Me.Text428.Text = "TextBox1"
        Me.Text428.Visible = False
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(550, 554)
        Me.Text427.Margin = New System.Windows.Forms.Padding(0)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(58, 22)
        Me.Text427.TabIndex = 16071
        Me.Text427.Text = "TextBox1"
        Me.Text427.Visible = False
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(542, 546)
        Me.Text426.Margin = New System.Windows.Forms.Padding(0)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(58, 22)
        Me.Text426.TabIndex = 16070
        Me.Text426.Text = "TextBox1"
        Me.Text426.Visible = False
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(534, 538)
        Me.Text425.Margin = New System.Windows.Forms.Padding(0)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(58, 22)
        Me.Text425.TabIndex = 16069
        Me.Text425.Text = "TextBox1"
        Me.Text425.Visible = False
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(526, 530)
        Me.Text424.Margin = New System.Windows.Forms.Padding(0)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(58, 22)
        Me.Text424.TabIndex = 16068
        Me.Text424.Text = "TextBox1"
        Me.Text424.Visible = False
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(518, 522)
        Me.Text423.Margin = New System.Windows.Forms.Padding(0)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(58, 22)
        Me.Text423.TabIndex = 16067
        Me.Text423.Text = "TextBox1"
        Me.Text423.Visible = False
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(510, 514)
        Me.Text422.Margin = New System.Windows.Forms.Padding(0)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(58, 22)
        Me.Text422.TabIndex = 16066
        Me.Text422.Text = "TextBox1"
        Me.Text422.Visible = False
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(502, 506)
        Me.Text421.Margin = New System.Windows.Forms.Padding(0)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(58, 22)
        Me.Text421.TabIndex = 16065
        Me.Text421.Text = "TextBox1"
        Me.Text421.Visible = False
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(494, 498)
        Me.Text420.Margin = New System.Windows.Forms.Padding(0)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(58, 22)
        Me.Text420.TabIndex = 16064
        Me.Text420.Text = "TextBox1"
        Me.Text420.Visible = False
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(486, 490)
        Me.Text419.Margin = New System.Windows.Forms.Padding(0)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(58, 22)
        Me.Text419.TabIndex = 16063
        Me.Text419.Text = "TextBox1"
        Me.Text419.Visible = False
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(478, 482)
        Me.Text418.Margin = New System.Windows.Forms.Padding(0)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(58, 22)
        Me.Text418.TabIndex = 16062
        Me.Text418.Text = "TextBox1"
        Me.Text418.Visible = False
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(470, 474)
        Me.Text417.Margin = New System.Windows.Forms.Padding(0)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(58, 22)
        Me.Text417.TabIndex = 16061
        Me.Text417.Text = "TextBox1"
        Me.Text417.Visible = False
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(462, 466)
        Me.Text416.Margin = New System.Windows.Forms.Padding(0)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(58, 22)
        Me.Text416.TabIndex = 16060
        Me.Text416.Text = "TextBox1"
        Me.Text416.Visible = False
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(454, 458)
        Me.Text415.Margin = New System.Windows.Forms.Padding(0)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(58, 22)
        Me.Text415.TabIndex = 16059
        Me.Text415.Text = "TextBox1"
        Me.Text415.Visible = False
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(446, 450)
        Me.Text414.Margin = New System.Windows.Forms.Padding(0)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(58, 22)
        Me.Text414.TabIndex = 16058
        Me.Text414.Text = "TextBox1"
        Me.Text414.Visible = False
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(438, 442)
        Me.Text413.Margin = New System.Windows.Forms.Padding(0)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(58, 22)
        Me.Text413.TabIndex = 16057
        Me.Text413.Text = "TextBox1"
        Me.Text413.Visible = False
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(430, 434)
        Me.Text412.Margin = New System.Windows.Forms.Padding(0)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(58, 22)
        Me.Text412.TabIndex = 16056
        Me.Text412.Text = "TextBox1"
        Me.Text412.Visible = False
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(422, 426)
        Me.Text411.Margin = New System.Windows.Forms.Padding(0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(58, 22)
        Me.Text411.TabIndex = 16055
        Me.Text411.Text = "TextBox1"
        Me.Text411.Visible = False
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(414, 418)
        Me.Text410.Margin = New System.Windows.Forms.Padding(0)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(58, 22)
        Me.Text410.TabIndex = 16054
        Me.Text410.Text = "TextBox1"
        Me.Text410.Visible = False
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(406, 410)
        Me.Text49.Margin = New System.Windows.Forms.Padding(0)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(58, 22)
        Me.Text49.TabIndex = 16053
        Me.Text49.Text = "TextBox1"
        Me.Text49.Visible = False
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(398, 402)
        Me.Text48.Margin = New System.Windows.Forms.Padding(0)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(58, 22)
        Me.Text48.TabIndex = 16052
        Me.Text48.Text = "TextBox1"
        Me.Text48.Visible = False
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(390, 394)
        Me.Text47.Margin = New System.Windows.Forms.Padding(0)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(58, 22)
        Me.Text47.TabIndex = 16051
        Me.Text47.Text = "TextBox1"
        Me.Text47.Visible = False
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(382, 386)
        Me.Text46.Margin = New System.Windows.Forms.Padding(0)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(58, 22)
        Me.Text46.TabIndex = 16050
        Me.Text46.Text = "TextBox1"
        Me.Text46.Visible = False
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(374, 378)
        Me.Text45.Margin = New System.Windows.Forms.Padding(0)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(58, 22)
        Me.Text45.TabIndex = 16049
        Me.Text45.Text = "TextBox1"
        Me.Text45.Visible = False
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(366, 370)
        Me.Text44.Margin = New System.Windows.Forms.Padding(0)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(58, 22)
        Me.Text44.TabIndex = 16048
        Me.Text44.Text = "TextBox1"
        Me.Text44.Visible = False
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(358, 362)
        Me.Text43.Margin = New System.Windows.Forms.Padding(0)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(58, 22)
        Me.Text43.TabIndex = 16047
        Me.Text43.Text = "TextBox1"
        Me.Text43.Visible = False
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(350, 354)
        Me.Text42.Margin = New System.Windows.Forms.Padding(0)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(58, 22)
        Me.Text42.TabIndex = 16046
        Me.Text42.Text = "TextBox1"
        Me.Text42.Visible = False
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(342, 346)
        Me.Text41.Margin = New System.Windows.Forms.Padding(0)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(58, 22)
        Me.Text41.TabIndex = 16045
        Me.Text41.Text = "Text41"
        Me.Text41.Visible = False
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(453, 229)
        Me.Text40.Margin = New System.Windows.Forms.Padding(0)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(58, 22)
        Me.Text40.TabIndex = 16044
        Me.Text40.Text = "Text40"
        Me.Text40.Visible = False
        '
        'Text340
        '
        Me.Text340.Location = New System.Drawing.Point(654, 658)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 16043
        Me.Text340.Text = "TextBox1"
        Me.Text340.Visible = False
        '
        'Text339
        '
        Me.Text339.Location = New System.Drawing.Point(646, 650)
        Me.Text339.Margin = New System.Windows.Forms.Padding(0)
        Me.Text339.Name = "Text339"
        Me.Text339.Size = New System.Drawing.Size(59, 22)
        Me.Text339.TabIndex = 16042
        Me.Text339.Text = "TextBox1"
        Me.Text339.Visible = False
        '
        'Text338
        '
        Me.Text338.Location = New System.Drawing.Point(638, 642)
        Me.Text338.Margin = New System.Windows.Forms.Padding(0)
        Me.Text338.Name = "Text338"
        Me.Text338.Size = New System.Drawing.Size(59, 22)
        Me.Text338.TabIndex = 16041
        Me.Text338.Text = "TextBox1"
        Me.Text338.Visible = False
        '
        'Text337
        '
        Me.Text337.Location = New System.Drawing.Point(630, 634)
        Me.Text337.Margin = New System.Windows.Forms.Padding(0)
        Me.Text337.Name = "Text337"
        Me.Text337.Size = New System.Drawing.Size(59, 22)
        Me.Text337.TabIndex = 16040
        Me.Text337.Text = "TextBox1"
        Me.Text337.Visible = False
        '
        'Text336
        '
        Me.Text336.Location = New System.Drawing.Point(622, 626)
        Me.Text336.Margin = New System.Windows.Forms.Padding(0)
        Me.Text336.Name = "Text336"
        Me.Text336.Size = New System.Drawing.Size(59, 22)
        Me.Text336.TabIndex = 16039
        Me.Text336.Text = "TextBox1"
        Me.Text336.Visible = False
        '
        'Text335
        '
        Me.Text335.Location = New System.Drawing.Point(614, 618)
        Me.Text335.Margin = New System.Windows.Forms.Padding(0)
        Me.Text335.Name = "Text335"
        Me.Text335.Size = New System.Drawing.Size(59, 22)
        Me.Text335.TabIndex = 16038
        Me.Text335.Text = "TextBox1"
        Me.Text335.Visible = False
        '
        'Text334
        '
        Me.Text334.Location = New System.Drawing.Point(606, 610)
        Me.Text334.Margin = New System.Windows.Forms.Padding(0)
        Me.Text334.Name = "Text334"
        Me.Text334.Size = New System.Drawing.Size(59, 22)
        Me.Text334.TabIndex = 16037
        Me.Text334.Text = "TextBox1"
        Me.Text334.Visible = False
        '
        'Text333
        '
        Me.Text333.Location = New System.Drawing.Point(598, 602)
        Me.Text333.Margin = New System.Windows.Forms.Padding(0)
        Me.Text333.Name = "Text333"
        Me.Text333.Size = New System.Drawing.Size(59, 22)
        Me.Text333.TabIndex = 16036
        Me.Text333.Text = "TextBox1"
        Me.Text333.Visible = False
        '
        'Text332
        '
        Me.Text332.Location = New System.Drawing.Point(590, 594)
        Me.Text332.Margin = New System.Windows.Forms.Padding(0)
        Me.Text332.Name = "Text332"
        Me.Text332.Size = New System.Drawing.Size(59, 22)
        Me.Text332.TabIndex = 16035
        Me.Text332.Text = "TextBox1"
        Me.Text332.Visible = False
        '
        'Text331
        '
        Me.Text331.Location = New System.Drawing.Point(582, 586)
        Me.Text331.Margin = New System.Windows.Forms.Padding(0)
        Me.Text331.Name = "Text331"
        Me.Text331.Size = New System.Drawing.Size(59, 22)
        Me.Text331.TabIndex = 16034
        Me.Text331.Text = "TextBox1"
        Me.Text331.Visible = False
        '
        'Text330
        '
        Me.Text330.Location = New System.Drawing.Point(574, 578)
        Me.Text330.Margin = New System.Windows.Forms.Padding(0)
        Me.Text330.Name = "Text330"
        Me.Text330.Size = New System.Drawing.Size(59, 22)
        Me.Text330.TabIndex = 16033
        Me.Text330.Text = "TextBox1"
        Me.Text330.Visible = False
        '
        'Text329
        '
        Me.Text329.Location = New System.Drawing.Point(566, 570)
        Me.Text329.Margin = New System.Windows.Forms.Padding(0)
        Me.Text329.Name = "Text329"
        Me.Text329.Size = New System.Drawing.Size(59, 22)
        Me.Text329.TabIndex = 16032
        Me.Text329.Text = "TextBox1"
        Me.Text329.Visible = False
        '
        'Text328
        '
        Me.Text328.Location = New System.Drawing.Point(558, 562)
        Me.Text328.Margin = New System.Windows.Forms.Padding(0)
        Me.Text328.Name = "Text328"
        Me.Text328.Size = New System.Drawing.Size(59, 22)
        Me.Text328.TabIndex = 16031
        Me.Text328.Text = "TextBox1"
        Me.Text328.Visible = False
        '
        'Text327
        '
        Me.Text327.Location = New System.Drawing.Point(550, 554)
        Me.Text327.Margin = New System.Windows.Forms.Padding(0)
        Me.Text327.Name = "Text327"
        Me.Text327.Size = New System.Drawing.Size(59, 22)
        Me.Text327.TabIndex = 16030
        Me.Text327.Text = "TextBox1"
        Me.Text327.Visible = False
        '
        'Text326
        '
        Me.Text326.Location = New System.Drawing.Point(542, 546)
        Me.Text326.Margin = New System.Windows.Forms.Padding(0)
        Me.Text326.Name = "Text326"
        Me.Text326.Size = New System.Drawing.Size(59, 22)
        Me.Text326.TabIndex = 16029
        Me.Text326.Text = "TextBox1"
        Me.Text326.Visible = False
        '
        'Text325
        '
        Me.Text325.Location = New System.Drawing.Point(534, 538)
        Me.Text325.Margin = New System.Windows.Forms.Padding(0)
        Me.Text325.Name = "Text325"
        Me.Text325.Size = New System.Drawing.Size(59, 22)
        Me.Text325.TabIndex = 16028
        Me.Text325.Text = "TextBox1"
        Me.Text325.Visible = False
        '
        'Text324
        '
        Me.Text324.Location = New System.Drawing.Point(526, 530)
        Me.Text324.Margin = New System.Windows.Forms.Padding(0)
        Me.Text324.Name = "Text324"
        Me.Text324.Size = New System.Drawing.Size(59, 22)
        Me.Text324.TabIndex = 16027
        Me.Text324.Text = "TextBox1"
        Me.Text324.Visible = False
        '
        'Text323
        '
        Me.Text323.Location = New System.Drawing.Point(518, 522)
        Me.Text323.Margin = New System.Windows.Forms.Padding(0)
        Me.Text323.Name = "Text323"
        Me.Text323.Size = New System.Drawing.Size(59, 22)
        Me.Text323.TabIndex = 16026
        Me.Text323.Text = "TextBox1"
        Me.Text323.Visible = False
        '
        'Text322
        '
        Me.Text322.Location = New System.Drawing.Point(510, 514)
        Me.Text322.Margin = New System.Windows.Forms.Padding(0)
        Me.Text322.Name = "Text322"
        Me.Text322.Size = New System.Drawing.Size(59, 22)
        Me.Text322.TabIndex = 16025
        Me.Text322.Text = "TextBox1"
        Me.Text322.Visible = False
        '
        'Text321
        '
        Me.Text321.Location = New System.Drawing.Point(502, 506)
        Me.Text321.Margin = New System.Windows.Forms.Padding(0)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(59, 22)
        Me.Text321.TabIndex = 16024
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'Text320
        '
        Me.Text320.Location = New System.Drawing.Point(494, 498)
        Me.Text320.Margin = New System.Windows.Forms.Padding(0)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(59, 22)
        Me.Text320.TabIndex = 16023
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text319
        '
        Me.Text319.Location = New System.Drawing.Point(486, 490)
        Me.Text319.Margin = New System.Windows.Forms.Padding(0)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(59, 22)
        Me.Text319.TabIndex = 16022
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text318
        '
        Me.Text318.Location = New System.Drawing.Point(478, 482)
        Me.Text318.Margin = New System.Windows.Forms.Padding(0)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(59, 22)
        Me.Text318.TabIndex = 16021
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text317
        '
        Me.Text317.Location = New System.Drawing.Point(470, 474)
        Me.Text317.Margin = New System.Windows.Forms.Padding(0)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 16020
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(462, 466)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 16019
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(454, 458)
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 16018
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text314
        '
        Me.Text314.Location = New System.Drawing.Point(446, 450)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 16017
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text313
        '
        Me.Text313.Location = New System.Drawing.Point(438, 442)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 16016
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text312
        '
        Me.Text312.Location = New System.Drawing.Point(430, 434)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 16015
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text311
        '
        Me.Text311.Location = New System.Drawing.Point(422, 426)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 16014
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text310
        '
        Me.Text310.Location = New System.Drawing.Point(414, 418)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 16013
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text39
        '
        Me.Text39.Location = New System.Drawing.Point(406, 410)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 16012
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text38
        '
        Me.Text38.Location = New System.Drawing.Point(398, 402)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 16011
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text37
        '
        Me.Text37.Location = New System.Drawing.Point(390, 394)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 16010
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text36
        '
        Me.Text36.Location = New System.Drawing.Point(382, 386)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 16009
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text35
        '
        Me.Text35.Location = New System.Drawing.Point(374, 378)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 16008
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text34
        '
        Me.Text34.Location = New System.Drawing.Point(366, 370)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 16007
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text33
        '
        Me.Text33.Location = New System.Drawing.Point(358, 362)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 16006
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text32
        '
        Me.Text32.Location = New System.Drawing.Point(350, 354)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 16005
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(342, 346)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 16004
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(454, 207)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 16003
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(5, 7)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 16002
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(-3, -1)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 16001
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(-11, -9)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 16000
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(709, 714)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 15999
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(701, 706)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 15998
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(693, 698)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 15997
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(685, 690)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 15996
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(677, 682)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 15995
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(669, 674)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 15994
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(661, 666)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 15993
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(653, 658)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 15992
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(645, 650)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 15991
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(637, 642)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 15990
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(629, 634)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 15989
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(621, 626)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 15988
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(613, 618)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 15987
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(605, 610)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 15986
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(597, 602)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 15985
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(589, 594)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 15984
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(581, 586)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 15983
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(573, 578)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 15982
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(565, 570)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 15981
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(557, 562)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 15980
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(549, 554)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 15979
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(541, 546)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 15978
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(533, 538)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 15977
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(525, 530)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 15976
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(517, 522)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 15975
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(509, 514)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 15974
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(501, 506)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 15973
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(493, 498)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 15972
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(485, 490)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 15971
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(477, 482)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 15970
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(469, 474)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 15969
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(461, 466)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 15968
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(429, 434)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 15964
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(421, 426)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 15963
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(413, 418)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 15962
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(405, 410)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 15961
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(397, 402)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 15960
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(453, 458)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 15967
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(445, 450)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 15966
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(437, 442)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 15965
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(389, 394)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 15959
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(381, 386)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 15958
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(373, 378)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 15957
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(365, 370)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 15956
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(357, 362)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 15955
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(349, 354)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 15954
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(341, 346)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 15953
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(451, 186)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 15952
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text1110
        '
        Me.Text1110.Location = New System.Drawing.Point(485, 487)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 15951
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        '
        'Text1109
        '
        Me.Text1109.Location = New System.Drawing.Point(477, 479)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 15950
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        '
        'Text1108
        '
        Me.Text1108.Location = New System.Drawing.Point(469, 471)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 15949
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        '
        'Text1107
        '
        Me.Text1107.Location = New System.Drawing.Point(461, 463)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 15948
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        '
        'Text1106
        '
        Me.Text1106.Location = New System.Drawing.Point(453, 455)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 15947
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        '
        'Text1105
        '
        Me.Text1105.Location = New System.Drawing.Point(445, 447)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15946
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        '
        'Text1104
        '
        Me.Text1104.Location = New System.Drawing.Point(437, 439)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 15945
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        '
        'Text1103
        '
        Me.Text1103.Location = New System.Drawing.Point(429, 431)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 15944
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        '
        'Text1102
        '
        Me.Text1102.Location = New System.Drawing.Point(421, 423)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 15943
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        '
        'Text1101
        '
        Me.Text1101.Location = New System.Drawing.Point(413, 415)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 15942
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        '
        'Text1100
        '
        Me.Text1100.Location = New System.Drawing.Point(405, 407)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 15941
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        '
        'Text199
        '
        Me.Text199.Location = New System.Drawing.Point(397, 399)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 15940
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        '
        'Text198
        '
        Me.Text198.Location = New System.Drawing.Point(389, 391)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 15939
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        '
        'Text197
        '
        Me.Text197.Location = New System.Drawing.Point(381, 383)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 15938
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        '
        'Text196
        '
        Me.Text196.Location = New System.Drawing.Point(373, 375)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 15937
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        '
        'Text195
        '
        Me.Text195.Location = New System.Drawing.Point(365, 367)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 15936
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        '
        'Text194
        '
        Me.Text194.Location = New System.Drawing.Point(357, 359)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 15935
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        '
        'Text193
        '
        Me.Text193.Location = New System.Drawing.Point(349, 351)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 15934
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        '
        'Text192
        '
        Me.Text192.Location = New System.Drawing.Point(341, 343)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 15933
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        '
        'Text191
        '
        Me.Text191.Location = New System.Drawing.Point(333, 335)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 15932
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        '
        'Text190
        '
        Me.Text190.Location = New System.Drawing.Point(325, 327)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 15931
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        '
        'Text189
        '
        Me.Text189.Location = New System.Drawing.Point(317, 319)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 15930
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        '
        'Text188
        '
        Me.Text188.Location = New System.Drawing.Point(309, 311)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 15929
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        '
        'Text187
        '
        Me.Text187.Location = New System.Drawing.Point(301, 303)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 15928
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        '
        'Text186
        '
        Me.Text186.Location = New System.Drawing.Point(293, 295)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 15927
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        '
        'Text185
        '
        Me.Text185.Location = New System.Drawing.Point(285, 287)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 15926
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        '
        'Text184
        '
        Me.Text184.Location = New System.Drawing.Point(277, 279)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 15925
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        '
        'Text183
        '
        Me.Text183.Location = New System.Drawing.Point(269, 271)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 15924
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        '
        'Text182
        '
        Me.Text182.Location = New System.Drawing.Point(261, 263)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 15923
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        '
        'Text181
        '
        Me.Text181.Location = New System.Drawing.Point(253, 255)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 15922
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        '
        'Text180
        '
        Me.Text180.Location = New System.Drawing.Point(245, 247)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 15921
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        '
        'Text179
        '
        Me.Text179.Location = New System.Drawing.Point(237, 239)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 15920
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        '
        'Text178
        '
        Me.Text178.Location = New System.Drawing.Point(229, 231)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 15919
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(221, 223)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15918
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(213, 215)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15917
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(205, 207)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15916
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(197, 199)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15915
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(189, 191)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15914
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(181, 183)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15913
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(173, 175)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15912
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(165, 167)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15911
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(157, 159)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15910
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(149, 151)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15909
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(141, 143)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15908
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(133, 135)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15907
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(125, 127)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15906
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(117, 119)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15905
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(109, 111)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15904
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(101, 103)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15903
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(93, 95)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15902
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(85, 87)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15901
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(77, 79)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15900
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(69, 71)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15899
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(61, 63)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15898
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(53, 55)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15897
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(45, 47)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15896
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(37, 39)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15895
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(29, 31)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15894
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(21, 23)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15893
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(13, 15)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15892
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(5, 7)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15891
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(-3, -1)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15890
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(-11, -9)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15889
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(711, 714)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15888
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(703, 706)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15887
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(695, 698)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15886
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(687, 690)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15885
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(679, 682)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15884
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(671, 674)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15883
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(663, 666)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15882
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(655, 658)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15881
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(647, 650)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15880
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(639, 642)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15879
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(631, 634)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15878
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(623, 626)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15877
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(615, 618)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
    End Sub

End Class
