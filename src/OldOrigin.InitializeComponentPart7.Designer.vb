Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        '
        'Label422
        '
        Me.Label422.Text = "Label1"
        Me.Label422.Visible = False
        '
        'Label421
        '
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(-11, -9)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(41, 12)
        Me.Label421.TabIndex = 16497
        Me.Label421.Text = "Label1"
        Me.Label421.Visible = False
        '
        'Label420
        '
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(-11, -9)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(41, 12)
        Me.Label420.TabIndex = 16496
        Me.Label420.Text = "Label1"
        Me.Label420.Visible = False
        '
        'Label419
        '
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(-11, -9)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(41, 12)
        Me.Label419.TabIndex = 16495
        Me.Label419.Text = "Label1"
        Me.Label419.Visible = False
        '
        'Label425
        '
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(-11, -9)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(41, 12)
        Me.Label425.TabIndex = 16501
        Me.Label425.Text = "Label1"
        Me.Label425.Visible = False
        '
        'Label424
        '
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(-11, -9)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(41, 12)
        Me.Label424.TabIndex = 16500
        Me.Label424.Text = "Label1"
        Me.Label424.Visible = False
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(-11, -9)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(41, 12)
        Me.Label423.TabIndex = 16499
        Me.Label423.Text = "Label1"
        Me.Label423.Visible = False
        '
        'Label418
        '
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(-11, -9)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(41, 12)
        Me.Label418.TabIndex = 16494
        Me.Label418.Text = "Label1"
        Me.Label418.Visible = False
        '
        'Label416
        '
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(-11, -9)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(41, 12)
        Me.Label416.TabIndex = 16492
        Me.Label416.Text = "Label1"
        Me.Label416.Visible = False
        '
        'Label415
        '
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(-11, -9)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(41, 12)
        Me.Label415.TabIndex = 16491
        Me.Label415.Text = "Label1"
        Me.Label415.Visible = False
        '
        'Label414
        '
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(-11, -9)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(41, 12)
        Me.Label414.TabIndex = 16490
        Me.Label414.Text = "Label1"
        Me.Label414.Visible = False
        '
        'Label413
        '
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(-11, -9)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(41, 12)
        Me.Label413.TabIndex = 16489
        Me.Label413.Text = "Label1"
        Me.Label413.Visible = False
        '
        'Label417
        '
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(-11, -9)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(41, 12)
        Me.Label417.TabIndex = 16493
        Me.Label417.Text = "Label1"
        Me.Label417.Visible = False
        '
        'Label412
        '
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(-11, -9)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(41, 12)
        Me.Label412.TabIndex = 16488
        Me.Label412.Text = "Label1"
        Me.Label412.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(-11, -9)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 16481
        Me.Label45.Text = "Label1"
        Me.Label45.Visible = False
        '
        'Label411
        '
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(-11, -9)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(41, 12)
        Me.Label411.TabIndex = 16487
        Me.Label411.Text = "Label1"
        Me.Label411.Visible = False
        '
        'Label410
        '
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(-11, -9)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(41, 12)
        Me.Label410.TabIndex = 16486
        Me.Label410.Text = "Label1"
        Me.Label410.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(-11, -9)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(41, 12)
        Me.Label49.TabIndex = 16485
        Me.Label49.Text = "Label1"
        Me.Label49.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(-11, -9)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 12)
        Me.Label48.TabIndex = 16484
        Me.Label48.Text = "Label1"
        Me.Label48.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(-11, -9)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 12)
        Me.Label47.TabIndex = 16483
        Me.Label47.Text = "Label1"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(-11, -9)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(41, 12)
        Me.Label46.TabIndex = 16482
        Me.Label46.Text = "Label1"
        Me.Label46.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(-11, -9)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 12)
        Me.Label44.TabIndex = 16480
        Me.Label44.Text = "Label1"
        Me.Label44.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(-11, -9)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(41, 12)
        Me.Label43.TabIndex = 16479
        Me.Label43.Text = "Label1"
        Me.Label43.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(-11, -9)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(41, 12)
        Me.Label42.TabIndex = 16478
        Me.Label42.Text = "Label1"
        Me.Label42.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(-11, -9)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(41, 12)
        Me.Label41.TabIndex = 16477
        Me.Label41.Text = "Label1"
        Me.Label41.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(451, 55)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(47, 12)
        Me.Label40.TabIndex = 16476
        Me.Label40.Text = "Label40"
        Me.Label40.Visible = False
        '
        'Label340
        '
        Me.Label340.AutoSize = True
        Me.Label340.Location = New System.Drawing.Point(-11, -9)
        Me.Label340.Margin = New System.Windows.Forms.Padding(0)
        Me.Label340.Name = "Label340"
        Me.Label340.Size = New System.Drawing.Size(41, 12)
        Me.Label340.TabIndex = 16475
        Me.Label340.Text = "Label1"
        Me.Label340.Visible = False
        '
        'Label339
        '
        Me.Label339.AutoSize = True
        Me.Label339.Location = New System.Drawing.Point(-11, -9)
        Me.Label339.Margin = New System.Windows.Forms.Padding(0)
        Me.Label339.Name = "Label339"
        Me.Label339.Size = New System.Drawing.Size(41, 12)
        Me.Label339.TabIndex = 16474
        Me.Label339.Text = "Label1"
        Me.Label339.Visible = False
        '
        'Label338
        '
        Me.Label338.AutoSize = True
        Me.Label338.Location = New System.Drawing.Point(-11, -9)
        Me.Label338.Margin = New System.Windows.Forms.Padding(0)
        Me.Label338.Name = "Label338"
        Me.Label338.Size = New System.Drawing.Size(41, 12)
        Me.Label338.TabIndex = 16473
        Me.Label338.Text = "Label1"
        Me.Label338.Visible = False
        '
        'Label337
        '
        Me.Label337.AutoSize = True
        Me.Label337.Location = New System.Drawing.Point(-11, -9)
        Me.Label337.Margin = New System.Windows.Forms.Padding(0)
        Me.Label337.Name = "Label337"
        Me.Label337.Size = New System.Drawing.Size(41, 12)
        Me.Label337.TabIndex = 16472
        Me.Label337.Text = "Label1"
        Me.Label337.Visible = False
        '
        'Label336
        '
        Me.Label336.AutoSize = True
        Me.Label336.Location = New System.Drawing.Point(-11, -9)
        Me.Label336.Margin = New System.Windows.Forms.Padding(0)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(41, 12)
        Me.Label336.TabIndex = 16471
        Me.Label336.Text = "Label1"
        Me.Label336.Visible = False
        '
        'Label335
        '
        Me.Label335.AutoSize = True
        Me.Label335.Location = New System.Drawing.Point(-11, -9)
        Me.Label335.Margin = New System.Windows.Forms.Padding(0)
        Me.Label335.Name = "Label335"
        Me.Label335.Size = New System.Drawing.Size(41, 12)
        Me.Label335.TabIndex = 16470
        Me.Label335.Text = "Label1"
        Me.Label335.Visible = False
        '
        'Label334
        '
        Me.Label334.AutoSize = True
        Me.Label334.Location = New System.Drawing.Point(-11, -9)
        Me.Label334.Margin = New System.Windows.Forms.Padding(0)
        Me.Label334.Name = "Label334"
        Me.Label334.Size = New System.Drawing.Size(41, 12)
        Me.Label334.TabIndex = 16469
        Me.Label334.Text = "Label1"
        Me.Label334.Visible = False
        '
        'Label333
        '
        Me.Label333.AutoSize = True
        Me.Label333.Location = New System.Drawing.Point(-11, -9)
        Me.Label333.Margin = New System.Windows.Forms.Padding(0)
        Me.Label333.Name = "Label333"
        Me.Label333.Size = New System.Drawing.Size(41, 12)
        Me.Label333.TabIndex = 16468
        Me.Label333.Text = "Label1"
        Me.Label333.Visible = False
        '
        'Label332
        '
        Me.Label332.AutoSize = True
        Me.Label332.Location = New System.Drawing.Point(-11, -9)
        Me.Label332.Margin = New System.Windows.Forms.Padding(0)
        Me.Label332.Name = "Label332"
        Me.Label332.Size = New System.Drawing.Size(41, 12)
        Me.Label332.TabIndex = 16467
        Me.Label332.Text = "Label1"
        Me.Label332.Visible = False
        '
        'Label331
        '
        Me.Label331.AutoSize = True
        Me.Label331.Location = New System.Drawing.Point(-11, -9)
        Me.Label331.Margin = New System.Windows.Forms.Padding(0)
        Me.Label331.Name = "Label331"
        Me.Label331.Size = New System.Drawing.Size(41, 12)
        Me.Label331.TabIndex = 16466
        Me.Label331.Text = "Label1"
        Me.Label331.Visible = False
        '
        'Label329
        '
        Me.Label329.AutoSize = True
        Me.Label329.Location = New System.Drawing.Point(-11, -9)
        Me.Label329.Margin = New System.Windows.Forms.Padding(0)
        Me.Label329.Name = "Label329"
        Me.Label329.Size = New System.Drawing.Size(41, 12)
        Me.Label329.TabIndex = 16464
        Me.Label329.Text = "Label1"
        Me.Label329.Visible = False
        '
        'Label327
        '
        Me.Label327.AutoSize = True
        Me.Label327.Location = New System.Drawing.Point(-11, -9)
        Me.Label327.Margin = New System.Windows.Forms.Padding(0)
        Me.Label327.Name = "Label327"
        Me.Label327.Size = New System.Drawing.Size(41, 12)
        Me.Label327.TabIndex = 16462
        Me.Label327.Text = "Label1"
        Me.Label327.Visible = False
        '
        'Label326
        '
        Me.Label326.AutoSize = True
        Me.Label326.Location = New System.Drawing.Point(-11, -9)
        Me.Label326.Margin = New System.Windows.Forms.Padding(0)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(41, 12)
        Me.Label326.TabIndex = 16461
        Me.Label326.Text = "Label1"
        Me.Label326.Visible = False
        '
        'Label325
        '
        Me.Label325.AutoSize = True
        Me.Label325.Location = New System.Drawing.Point(-11, -9)
        Me.Label325.Margin = New System.Windows.Forms.Padding(0)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(41, 12)
        Me.Label325.TabIndex = 16460
        Me.Label325.Text = "Label1"
        Me.Label325.Visible = False
        '
        'Label324
        '
        Me.Label324.AutoSize = True
        Me.Label324.Location = New System.Drawing.Point(-11, -9)
        Me.Label324.Margin = New System.Windows.Forms.Padding(0)
        Me.Label324.Name = "Label324"
        Me.Label324.Size = New System.Drawing.Size(41, 12)
        Me.Label324.TabIndex = 16459
        Me.Label324.Text = "Label1"
        Me.Label324.Visible = False
        '
        'Label322
        '
        Me.Label322.AutoSize = True
        Me.Label322.Location = New System.Drawing.Point(-11, -9)
        Me.Label322.Margin = New System.Windows.Forms.Padding(0)
        Me.Label322.Name = "Label322"
        Me.Label322.Size = New System.Drawing.Size(41, 12)
        Me.Label322.TabIndex = 16457
        Me.Label322.Text = "Label1"
        Me.Label322.Visible = False
        '
        'Label330
        '
        Me.Label330.AutoSize = True
        Me.Label330.Location = New System.Drawing.Point(-11, -9)
        Me.Label330.Margin = New System.Windows.Forms.Padding(0)
        Me.Label330.Name = "Label330"
        Me.Label330.Size = New System.Drawing.Size(41, 12)
        Me.Label330.TabIndex = 16465
        Me.Label330.Text = "Label1"
        Me.Label330.Visible = False
        '
        'Label328
        '
        Me.Label328.AutoSize = True
        Me.Label328.Location = New System.Drawing.Point(-11, -9)
        Me.Label328.Margin = New System.Windows.Forms.Padding(0)
        Me.Label328.Name = "Label328"
        Me.Label328.Size = New System.Drawing.Size(41, 12)
        Me.Label328.TabIndex = 16463
        Me.Label328.Text = "Label1"
        Me.Label328.Visible = False
        '
        'Label323
        '
        Me.Label323.AutoSize = True
        Me.Label323.Location = New System.Drawing.Point(-11, -9)
        Me.Label323.Margin = New System.Windows.Forms.Padding(0)
        Me.Label323.Name = "Label323"
        Me.Label323.Size = New System.Drawing.Size(41, 12)
        Me.Label323.TabIndex = 16458
        Me.Label323.Text = "Label1"
        Me.Label323.Visible = False
        '
        'Label321
        '
        Me.Label321.AutoSize = True
        Me.Label321.Location = New System.Drawing.Point(-11, -9)
        Me.Label321.Margin = New System.Windows.Forms.Padding(0)
        Me.Label321.Name = "Label321"
        Me.Label321.Size = New System.Drawing.Size(41, 12)
        Me.Label321.TabIndex = 16456
        Me.Label321.Text = "Label1"
        Me.Label321.Visible = False
        '
        'Label320
        '
        Me.Label320.AutoSize = True
        Me.Label320.Location = New System.Drawing.Point(-11, -9)
        Me.Label320.Margin = New System.Windows.Forms.Padding(0)
        Me.Label320.Name = "Label320"
        Me.Label320.Size = New System.Drawing.Size(41, 12)
        Me.Label320.TabIndex = 16455
        Me.Label320.Text = "Label1"
        Me.Label320.Visible = False
        '
        'Label319
        '
        Me.Label319.AutoSize = True
        Me.Label319.Location = New System.Drawing.Point(-11, -9)
        Me.Label319.Margin = New System.Windows.Forms.Padding(0)
        Me.Label319.Name = "Label319"
        Me.Label319.Size = New System.Drawing.Size(41, 12)
        Me.Label319.TabIndex = 16454
        Me.Label319.Text = "Label1"
        Me.Label319.Visible = False
        '
        'Label318
        '
        Me.Label318.AutoSize = True
        Me.Label318.Location = New System.Drawing.Point(-11, -9)
        Me.Label318.Margin = New System.Windows.Forms.Padding(0)
        Me.Label318.Name = "Label318"
        Me.Label318.Size = New System.Drawing.Size(41, 12)
        Me.Label318.TabIndex = 16453
        Me.Label318.Text = "Label1"
        Me.Label318.Visible = False
        '
        'Label317
        '
        Me.Label317.AutoSize = True
        Me.Label317.Location = New System.Drawing.Point(-11, -9)
        Me.Label317.Margin = New System.Windows.Forms.Padding(0)
        Me.Label317.Name = "Label317"
        Me.Label317.Size = New System.Drawing.Size(41, 12)
        Me.Label317.TabIndex = 16452
        Me.Label317.Text = "Label1"
        Me.Label317.Visible = False
        '
        'Label316
        '
        Me.Label316.AutoSize = True
        Me.Label316.Location = New System.Drawing.Point(-11, -9)
        Me.Label316.Margin = New System.Windows.Forms.Padding(0)
        Me.Label316.Name = "Label316"
        Me.Label316.Size = New System.Drawing.Size(41, 12)
        Me.Label316.TabIndex = 16451
        Me.Label316.Text = "Label1"
        Me.Label316.Visible = False
        '
        'Label315
        '
        Me.Label315.AutoSize = True
        Me.Label315.Location = New System.Drawing.Point(-11, -9)
        Me.Label315.Margin = New System.Windows.Forms.Padding(0)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(41, 12)
        Me.Label315.TabIndex = 16450
        Me.Label315.Text = "Label1"
        Me.Label315.Visible = False
        '
        'Label314
        '
        Me.Label314.AutoSize = True
        Me.Label314.Location = New System.Drawing.Point(-11, -9)
        Me.Label314.Margin = New System.Windows.Forms.Padding(0)
        Me.Label314.Name = "Label314"
        Me.Label314.Size = New System.Drawing.Size(41, 12)
        Me.Label314.TabIndex = 16449
        Me.Label314.Text = "Label1"
        Me.Label314.Visible = False
        '
        'Label313
        '
        Me.Label313.AutoSize = True
        Me.Label313.Location = New System.Drawing.Point(-11, -9)
        Me.Label313.Margin = New System.Windows.Forms.Padding(0)
        Me.Label313.Name = "Label313"
        Me.Label313.Size = New System.Drawing.Size(41, 12)
        Me.Label313.TabIndex = 16448
        Me.Label313.Text = "Label1"
        Me.Label313.Visible = False
        '
        'Label312
        '
        Me.Label312.AutoSize = True
        Me.Label312.Location = New System.Drawing.Point(-11, -9)
        Me.Label312.Margin = New System.Windows.Forms.Padding(0)
        Me.Label312.Name = "Label312"
        Me.Label312.Size = New System.Drawing.Size(41, 12)
        Me.Label312.TabIndex = 16447
        Me.Label312.Text = "Label1"
        Me.Label312.Visible = False
        '
        'Label311
        '
        Me.Label311.AutoSize = True
        Me.Label311.Location = New System.Drawing.Point(-11, -9)
        Me.Label311.Margin = New System.Windows.Forms.Padding(0)
        Me.Label311.Name = "Label311"
        Me.Label311.Size = New System.Drawing.Size(41, 12)
        Me.Label311.TabIndex = 16446
        Me.Label311.Text = "Label1"
        Me.Label311.Visible = False
        '
        'Label310
        '
        Me.Label310.AutoSize = True
        Me.Label310.Location = New System.Drawing.Point(-11, -9)
        Me.Label310.Margin = New System.Windows.Forms.Padding(0)
        Me.Label310.Name = "Label310"
        Me.Label310.Size = New System.Drawing.Size(41, 12)
        Me.Label310.TabIndex = 16445
        Me.Label310.Text = "Label1"
        Me.Label310.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(-11, -9)
        Me.Label39.Margin = New System.Windows.Forms.Padding(0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(41, 12)
        Me.Label39.TabIndex = 16444
        Me.Label39.Text = "Label1"
        Me.Label39.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(-11, -9)
        Me.Label38.Margin = New System.Windows.Forms.Padding(0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(41, 12)
        Me.Label38.TabIndex = 16443
        Me.Label38.Text = "Label1"
        Me.Label38.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(-11, -9)
        Me.Label37.Margin = New System.Windows.Forms.Padding(0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(41, 12)
        Me.Label37.TabIndex = 16442
        Me.Label37.Text = "Label1"
        Me.Label37.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(-11, -9)
        Me.Label36.Margin = New System.Windows.Forms.Padding(0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(41, 12)
        Me.Label36.TabIndex = 16441
        Me.Label36.Text = "Label1"
        Me.Label36.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(-11, -9)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(41, 12)
        Me.Label35.TabIndex = 16440
        Me.Label35.Text = "Label1"
        Me.Label35.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(-11, -9)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 12)
        Me.Label34.TabIndex = 16439
        Me.Label34.Text = "Label1"
        Me.Label34.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(-11, -9)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 16438
        Me.Label33.Text = "Label1"
        Me.Label33.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(-11, -9)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 12)
        Me.Label32.TabIndex = 16437
        Me.Label32.Text = "Label1"
        Me.Label32.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(-11, -9)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 12)
        Me.Label31.TabIndex = 16436
        Me.Label31.Text = "Label1"
        Me.Label31.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(451, 36)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(47, 12)
        Me.Label30.TabIndex = 16435
        Me.Label30.Text = "Label30"
        Me.Label30.Visible = False
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(-11, -9)
        Me.Label250.Margin = New System.Windows.Forms.Padding(0)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(41, 12)
        Me.Label250.TabIndex = 16434
        Me.Label250.Text = "Label1"
        Me.Label250.Visible = False
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(-11, -9)
        Me.Label249.Margin = New System.Windows.Forms.Padding(0)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(41, 12)
        Me.Label249.TabIndex = 16433
        Me.Label249.Text = "Label1"
        Me.Label249.Visible = False
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(-11, -9)
        Me.Label248.Margin = New System.Windows.Forms.Padding(0)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(41, 12)
        Me.Label248.TabIndex = 16432
        Me.Label248.Text = "Label1"
        Me.Label248.Visible = False
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(-11, -9)
        Me.Label247.Margin = New System.Windows.Forms.Padding(0)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(41, 12)
        Me.Label247.TabIndex = 16431
        Me.Label247.Text = "Label1"
        Me.Label247.Visible = False
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(-11, -9)
        Me.Label246.Margin = New System.Windows.Forms.Padding(0)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(41, 12)
        Me.Label246.TabIndex = 16430
        Me.Label246.Text = "Label1"
        Me.Label246.Visible = False
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(-11, -9)
        Me.Label245.Margin = New System.Windows.Forms.Padding(0)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(41, 12)
        Me.Label245.TabIndex = 16429
        Me.Label245.Text = "Label1"
        Me.Label245.Visible = False
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(-11, -9)
        Me.Label244.Margin = New System.Windows.Forms.Padding(0)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(41, 12)
        Me.Label244.TabIndex = 16428
        Me.Label244.Text = "Label1"
        Me.Label244.Visible = False
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(-11, -9)
        Me.Label243.Margin = New System.Windows.Forms.Padding(0)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(41, 12)
        Me.Label243.TabIndex = 16427
        Me.Label243.Text = "Label1"
        Me.Label243.Visible = False
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(-11, -9)
        Me.Label242.Margin = New System.Windows.Forms.Padding(0)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(41, 12)
        Me.Label242.TabIndex = 16426
        Me.Label242.Text = "Label1"
        Me.Label242.Visible = False
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(-11, -9)
        Me.Label241.Margin = New System.Windows.Forms.Padding(0)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(41, 12)
        Me.Label241.TabIndex = 16425
        Me.Label241.Text = "Label1"
        Me.Label241.Visible = False
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(-11, -9)
        Me.Label240.Margin = New System.Windows.Forms.Padding(0)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(41, 12)
        Me.Label240.TabIndex = 16424
        Me.Label240.Text = "Label1"
        Me.Label240.Visible = False
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(-11, -9)
        Me.Label239.Margin = New System.Windows.Forms.Padding(0)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(41, 12)
        Me.Label239.TabIndex = 16423
        Me.Label239.Text = "Label1"
        Me.Label239.Visible = False
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(-11, -9)
        Me.Label238.Margin = New System.Windows.Forms.Padding(0)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(41, 12)
        Me.Label238.TabIndex = 16422
        Me.Label238.Text = "Label1"
        Me.Label238.Visible = False
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(709, 711)
        Me.Label237.Margin = New System.Windows.Forms.Padding(0)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(41, 12)
        Me.Label237.TabIndex = 16421
        Me.Label237.Text = "Label1"
        Me.Label237.Visible = False
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(701, 703)
        Me.Label236.Margin = New System.Windows.Forms.Padding(0)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(41, 12)
        Me.Label236.TabIndex = 16420
        Me.Label236.Text = "Label1"
        Me.Label236.Visible = False
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(693, 695)
        Me.Label235.Margin = New System.Windows.Forms.Padding(0)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(41, 12)
        Me.Label235.TabIndex = 16419
        Me.Label235.Text = "Label1"
        Me.Label235.Visible = False
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(685, 687)
        Me.Label234.Margin = New System.Windows.Forms.Padding(0)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(41, 12)
        Me.Label234.TabIndex = 16418
        Me.Label234.Text = "Label1"
        Me.Label234.Visible = False
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(677, 679)
        Me.Label233.Margin = New System.Windows.Forms.Padding(0)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(41, 12)
        Me.Label233.TabIndex = 16417
        Me.Label233.Text = "Label1"
        Me.Label233.Visible = False
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(669, 671)
        Me.Label232.Margin = New System.Windows.Forms.Padding(0)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(41, 12)
        Me.Label232.TabIndex = 16416
        Me.Label232.Text = "Label1"
        Me.Label232.Visible = False
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(661, 663)
        Me.Label231.Margin = New System.Windows.Forms.Padding(0)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(41, 12)
        Me.Label231.TabIndex = 16415
        Me.Label231.Text = "Label1"
        Me.Label231.Visible = False
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(645, 647)
        Me.Label219.Margin = New System.Windows.Forms.Padding(0)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(41, 12)
        Me.Label219.TabIndex = 16413
        Me.Label219.Text = "Label1"
        Me.Label219.Visible = False
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(653, 655)
        Me.Label230.Margin = New System.Windows.Forms.Padding(0)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(41, 12)
        Me.Label230.TabIndex = 16414
        Me.Label230.Text = "Label1"
        Me.Label230.Visible = False
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(637, 639)
        Me.Label218.Margin = New System.Windows.Forms.Padding(0)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(41, 12)
        Me.Label218.TabIndex = 16412
        Me.Label218.Text = "Label1"
        Me.Label218.Visible = False
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(629, 631)
        Me.Label217.Margin = New System.Windows.Forms.Padding(0)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(41, 12)
        Me.Label217.TabIndex = 16411
        Me.Label217.Text = "Label1"
        Me.Label217.Visible = False
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(621, 623)
        Me.Label216.Margin = New System.Windows.Forms.Padding(0)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(41, 12)
        Me.Label216.TabIndex = 16410
        Me.Label216.Text = "Label1"
        Me.Label216.Visible = False
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(613, 615)
        Me.Label215.Margin = New System.Windows.Forms.Padding(0)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(41, 12)
        Me.Label215.TabIndex = 16409
        Me.Label215.Text = "Label1"
        Me.Label215.Visible = False
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(605, 607)
        Me.Label214.Margin = New System.Windows.Forms.Padding(0)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(41, 12)
        Me.Label214.TabIndex = 16408
        Me.Label214.Text = "Label1"
        Me.Label214.Visible = False
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(597, 599)
        Me.Label213.Margin = New System.Windows.Forms.Padding(0)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(41, 12)
        Me.Label213.TabIndex = 16407
        Me.Label213.Text = "Label1"
        Me.Label213.Visible = False
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(589, 591)
        Me.Label212.Margin = New System.Windows.Forms.Padding(0)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(41, 12)
        Me.Label212.TabIndex = 16406
        Me.Label212.Text = "Label1"
        Me.Label212.Visible = False
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(581, 583)
        Me.Label211.Margin = New System.Windows.Forms.Padding(0)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(41, 12)
        Me.Label211.TabIndex = 16405
        Me.Label211.Text = "Label1"
        Me.Label211.Visible = False
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(573, 575)
        Me.Label210.Margin = New System.Windows.Forms.Padding(0)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(41, 12)
        Me.Label210.TabIndex = 16404
        Me.Label210.Text = "Label1"
        Me.Label210.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(565, 567)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 12)
        Me.Label29.TabIndex = 16403
        Me.Label29.Text = "Label1"
        Me.Label29.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(557, 559)
        Me.Label28.Margin = New System.Windows.Forms.Padding(0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(41, 12)
        Me.Label28.TabIndex = 16402
        Me.Label28.Text = "Label1"
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(549, 551)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 12)
        Me.Label27.TabIndex = 16401
        Me.Label27.Text = "Label1"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(541, 543)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 12)
        Me.Label26.TabIndex = 16400
        Me.Label26.Text = "Label1"
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(533, 535)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 12)
        Me.Label25.TabIndex = 16399
        Me.Label25.Text = "Label1"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(525, 527)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 16398
        Me.Label24.Text = "Label1"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(517, 519)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 16397
        Me.Label23.Text = "Label1"
        Me.Label23.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(509, 511)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 12)
        Me.Label22.TabIndex = 16396
        Me.Label22.Text = "Label1"
        Me.Label22.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(501, 503)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 12)
        Me.Label21.TabIndex = 16395
        Me.Label21.Text = "Label1"
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(451, 18)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 12)
        Me.Label20.TabIndex = 16394
        Me.Label20.Text = "Label20"
        Me.Label20.Visible = False
        '
        'Label1110
        '
        Me.Label1110.AutoSize = True
        Me.Label1110.Location = New System.Drawing.Point(493, 495)
        Me.Label1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1110.Name = "Label1110"
        Me.Label1110.Size = New System.Drawing.Size(41, 12)
        Me.Label1110.TabIndex = 16393
        Me.Label1110.Text = "Label1"
        Me.Label1110.Visible = False
        '
        'Label1109
        '
        Me.Label1109.AutoSize = True
        Me.Label1109.Location = New System.Drawing.Point(485, 487)
        Me.Label1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1109.Name = "Label1109"
        Me.Label1109.Size = New System.Drawing.Size(41, 12)
        Me.Label1109.TabIndex = 16392
        Me.Label1109.Text = "Label1"
        Me.Label1109.Visible = False
        '
        'Label1108
        '
        Me.Label1108.AutoSize = True
        Me.Label1108.Location = New System.Drawing.Point(477, 479)
        Me.Label1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1108.Name = "Label1108"
        Me.Label1108.Size = New System.Drawing.Size(41, 12)
        Me.Label1108.TabIndex = 16391
        Me.Label1108.Text = "Label1"
        Me.Label1108.Visible = False
        '
        'Label1107
        '
        Me.Label1107.AutoSize = True
        Me.Label1107.Location = New System.Drawing.Point(469, 471)
        Me.Label1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1107.Name = "Label1107"
        Me.Label1107.Size = New System.Drawing.Size(41, 12)
        Me.Label1107.TabIndex = 16390
        Me.Label1107.Text = "Label1"
        Me.Label1107.Visible = False
        '
        'Label1106
        '
        Me.Label1106.AutoSize = True
        Me.Label1106.Location = New System.Drawing.Point(461, 463)
        Me.Label1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1106.Name = "Label1106"
        Me.Label1106.Size = New System.Drawing.Size(41, 12)
        Me.Label1106.TabIndex = 16389
        Me.Label1106.Text = "Label1"
        Me.Label1106.Visible = False
        '
        'Label1105
        '
        Me.Label1105.AutoSize = True
        Me.Label1105.Location = New System.Drawing.Point(453, 455)
        Me.Label1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1105.Name = "Label1105"
        Me.Label1105.Size = New System.Drawing.Size(41, 12)
        Me.Label1105.TabIndex = 16388
        Me.Label1105.Text = "Label1"
        Me.Label1105.Visible = False
        '
        'Label1104
        '
        Me.Label1104.AutoSize = True
        Me.Label1104.Location = New System.Drawing.Point(445, 447)
        Me.Label1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1104.Name = "Label1104"
        Me.Label1104.Size = New System.Drawing.Size(41, 12)
        Me.Label1104.TabIndex = 16387
        Me.Label1104.Text = "Label1"
        Me.Label1104.Visible = False
        '
        'Label1103
        '
        Me.Label1103.AutoSize = True
        Me.Label1103.Location = New System.Drawing.Point(437, 439)
        Me.Label1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1103.Name = "Label1103"
        Me.Label1103.Size = New System.Drawing.Size(41, 12)
        Me.Label1103.TabIndex = 16386
        Me.Label1103.Text = "Label1"
        Me.Label1103.Visible = False
        '
        'Label1102
        '
        Me.Label1102.AutoSize = True
        Me.Label1102.Location = New System.Drawing.Point(429, 431)
        Me.Label1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1102.Name = "Label1102"
        Me.Label1102.Size = New System.Drawing.Size(41, 12)
        Me.Label1102.TabIndex = 16385
        Me.Label1102.Text = "Label1"
        Me.Label1102.Visible = False
        '
        'Label1101
        '
        Me.Label1101.AutoSize = True
        Me.Label1101.Location = New System.Drawing.Point(421, 423)
        Me.Label1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1101.Name = "Label1101"
        Me.Label1101.Size = New System.Drawing.Size(41, 12)
        Me.Label1101.TabIndex = 16384
        Me.Label1101.Text = "Label1"
        Me.Label1101.Visible = False
        '
        'Label1100
        '
        Me.Label1100.AutoSize = True
        Me.Label1100.Location = New System.Drawing.Point(413, 415)
        Me.Label1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1100.Name = "Label1100"
        Me.Label1100.Size = New System.Drawing.Size(41, 12)
        Me.Label1100.TabIndex = 16383
        Me.Label1100.Text = "Label1"
        Me.Label1100.Visible = False
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(405, 407)
        Me.Label199.Margin = New System.Windows.Forms.Padding(0)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(41, 12)
        Me.Label199.TabIndex = 16382
        Me.Label199.Text = "Label1"
        Me.Label199.Visible = False
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(397, 399)
        Me.Label198.Margin = New System.Windows.Forms.Padding(0)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(41, 12)
        Me.Label198.TabIndex = 16381
        Me.Label198.Text = "Label1"
        Me.Label198.Visible = False
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(389, 391)
        Me.Label197.Margin = New System.Windows.Forms.Padding(0)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(41, 12)
        Me.Label197.TabIndex = 16380
        Me.Label197.Text = "Label1"
        Me.Label197.Visible = False
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(381, 383)
        Me.Label196.Margin = New System.Windows.Forms.Padding(0)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(41, 12)
        Me.Label196.TabIndex = 16379
        Me.Label196.Text = "Label1"
        Me.Label196.Visible = False
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(373, 375)
        Me.Label195.Margin = New System.Windows.Forms.Padding(0)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(41, 12)
        Me.Label195.TabIndex = 16378
        Me.Label195.Text = "Label1"
        Me.Label195.Visible = False
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(365, 367)
        Me.Label194.Margin = New System.Windows.Forms.Padding(0)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(41, 12)
        Me.Label194.TabIndex = 16377
        Me.Label194.Text = "Label1"
        Me.Label194.Visible = False
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(357, 359)
        Me.Label193.Margin = New System.Windows.Forms.Padding(0)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(41, 12)
        Me.Label193.TabIndex = 16376
        Me.Label193.Text = "Label1"
        Me.Label193.Visible = False
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(349, 351)
        Me.Label192.Margin = New System.Windows.Forms.Padding(0)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(41, 12)
        Me.Label192.TabIndex = 16375
        Me.Label192.Text = "Label1"
        Me.Label192.Visible = False
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(341, 343)
        Me.Label191.Margin = New System.Windows.Forms.Padding(0)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(41, 12)
        Me.Label191.TabIndex = 16374
        Me.Label191.Text = "Label1"
        Me.Label191.Visible = False
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(333, 335)
        Me.Label190.Margin = New System.Windows.Forms.Padding(0)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(41, 12)
        Me.Label190.TabIndex = 16373
        Me.Label190.Text = "Label1"
        Me.Label190.Visible = False
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(325, 327)
        Me.Label189.Margin = New System.Windows.Forms.Padding(0)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(41, 12)
        Me.Label189.TabIndex = 16372
        Me.Label189.Text = "Label1"
        Me.Label189.Visible = False
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(317, 319)
        Me.Label188.Margin = New System.Windows.Forms.Padding(0)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(41, 12)
        Me.Label188.TabIndex = 16371
        Me.Label188.Text = "Label1"
        Me.Label188.Visible = False
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(309, 311)
        Me.Label187.Margin = New System.Windows.Forms.Padding(0)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(41, 12)
        Me.Label187.TabIndex = 16370
        Me.Label187.Text = "Label1"
        Me.Label187.Visible = False
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(301, 303)
        Me.Label186.Margin = New System.Windows.Forms.Padding(0)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(41, 12)
        Me.Label186.TabIndex = 16369
        Me.Label186.Text = "Label1"
        Me.Label186.Visible = False
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(293, 295)
        Me.Label185.Margin = New System.Windows.Forms.Padding(0)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(41, 12)
        Me.Label185.TabIndex = 16368
        Me.Label185.Text = "Label1"
        Me.Label185.Visible = False
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(285, 287)
        Me.Label184.Margin = New System.Windows.Forms.Padding(0)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(41, 12)
        Me.Label184.TabIndex = 16367
        Me.Label184.Text = "Label1"
        Me.Label184.Visible = False
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(277, 279)
        Me.Label183.Margin = New System.Windows.Forms.Padding(0)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(41, 12)
        Me.Label183.TabIndex = 16366
        Me.Label183.Text = "Label1"
        Me.Label183.Visible = False
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(269, 271)
        Me.Label182.Margin = New System.Windows.Forms.Padding(0)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(41, 12)
        Me.Label182.TabIndex = 16365
        Me.Label182.Text = "Label1"
        Me.Label182.Visible = False
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Location = New System.Drawing.Point(261, 263)
        Me.Label181.Margin = New System.Windows.Forms.Padding(0)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(41, 12)
        Me.Label181.TabIndex = 16364
        Me.Label181.Text = "Label1"
        Me.Label181.Visible = False
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Location = New System.Drawing.Point(253, 255)
        Me.Label180.Margin = New System.Windows.Forms.Padding(0)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(41, 12)
        Me.Label180.TabIndex = 16363
        Me.Label180.Text = "Label1"
        Me.Label180.Visible = False
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(245, 247)
        Me.Label179.Margin = New System.Windows.Forms.Padding(0)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(41, 12)
        Me.Label179.TabIndex = 16362
        Me.Label179.Text = "Label1"
        Me.Label179.Visible = False
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(237, 239)
        Me.Label178.Margin = New System.Windows.Forms.Padding(0)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(41, 12)
        Me.Label178.TabIndex = 16361
        Me.Label178.Text = "Label1"
        Me.Label178.Visible = False
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(229, 231)
        Me.Label177.Margin = New System.Windows.Forms.Padding(0)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(41, 12)
        Me.Label177.TabIndex = 16360
        Me.Label177.Text = "Label1"
        Me.Label177.Visible = False
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(221, 223)
        Me.Label176.Margin = New System.Windows.Forms.Padding(0)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(41, 12)
        Me.Label176.TabIndex = 16359
        Me.Label176.Text = "Label1"
        Me.Label176.Visible = False
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(213, 215)
        Me.Label175.Margin = New System.Windows.Forms.Padding(0)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(41, 12)
        Me.Label175.TabIndex = 16358
        Me.Label175.Text = "Label1"
        Me.Label175.Visible = False
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(205, 207)
        Me.Label174.Margin = New System.Windows.Forms.Padding(0)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(41, 12)
        Me.Label174.TabIndex = 16357
        Me.Label174.Text = "Label1"
        Me.Label174.Visible = False
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(197, 199)
        Me.Label173.Margin = New System.Windows.Forms.Padding(0)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(41, 12)
        Me.Label173.TabIndex = 16356
        Me.Label173.Text = "Label1"
        Me.Label173.Visible = False
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(189, 191)
        Me.Label172.Margin = New System.Windows.Forms.Padding(0)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(41, 12)
        Me.Label172.TabIndex = 16355
        Me.Label172.Text = "Label1"
        Me.Label172.Visible = False
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(181, 183)
        Me.Label171.Margin = New System.Windows.Forms.Padding(0)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(41, 12)
        Me.Label171.TabIndex = 16354
        Me.Label171.Text = "Label1"
        Me.Label171.Visible = False
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(173, 175)
        Me.Label170.Margin = New System.Windows.Forms.Padding(0)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(41, 12)
        Me.Label170.TabIndex = 16353
        Me.Label170.Text = "Label1"
        Me.Label170.Visible = False
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(165, 167)
        Me.Label169.Margin = New System.Windows.Forms.Padding(0)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(41, 12)
        Me.Label169.TabIndex = 16352
        Me.Label169.Text = "Label1"
        Me.Label169.Visible = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(157, 159)
        Me.Label168.Margin = New System.Windows.Forms.Padding(0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(41, 12)
        Me.Label168.TabIndex = 16351
        Me.Label168.Text = "Label1"
        Me.Label168.Visible = False
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(149, 151)
        Me.Label167.Margin = New System.Windows.Forms.Padding(0)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(41, 12)
        Me.Label167.TabIndex = 16350
        Me.Label167.Text = "Label1"
        Me.Label167.Visible = False
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(141, 143)
        Me.Label166.Margin = New System.Windows.Forms.Padding(0)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(41, 12)
        Me.Label166.TabIndex = 16349
        Me.Label166.Text = "Label1"
        Me.Label166.Visible = False
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(133, 135)
        Me.Label165.Margin = New System.Windows.Forms.Padding(0)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(41, 12)
        Me.Label165.TabIndex = 16348
        Me.Label165.Text = "Label1"
        Me.Label165.Visible = False
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(125, 127)
        Me.Label164.Margin = New System.Windows.Forms.Padding(0)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(41, 12)
        Me.Label164.TabIndex = 16347
        Me.Label164.Text = "Label1"
        Me.Label164.Visible = False
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(117, 119)
        Me.Label163.Margin = New System.Windows.Forms.Padding(0)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(41, 12)
        Me.Label163.TabIndex = 16346
        Me.Label163.Text = "Label1"
        Me.Label163.Visible = False
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(109, 111)
        Me.Label162.Margin = New System.Windows.Forms.Padding(0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(41, 12)
        Me.Label162.TabIndex = 16345
        Me.Label162.Text = "Label1"
        Me.Label162.Visible = False
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(101, 103)
        Me.Label161.Margin = New System.Windows.Forms.Padding(0)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(41, 12)
        Me.Label161.TabIndex = 16344
        Me.Label161.Text = "Label1"
        Me.Label161.Visible = False
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(93, 95)
        Me.Label160.Margin = New System.Windows.Forms.Padding(0)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(41, 12)
        Me.Label160.TabIndex = 16343
        Me.Label160.Text = "Label1"
        Me.Label160.Visible = False
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(85, 87)
        Me.Label159.Margin = New System.Windows.Forms.Padding(0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(41, 12)
        Me.Label159.TabIndex = 16342
        Me.Label159.Text = "Label1"
        Me.Label159.Visible = False
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(77, 79)
        Me.Label158.Margin = New System.Windows.Forms.Padding(0)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(41, 12)
        Me.Label158.TabIndex = 16341
        Me.Label158.Text = "Label1"
        Me.Label158.Visible = False
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(69, 71)
        Me.Label157.Margin = New System.Windows.Forms.Padding(0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(41, 12)
        Me.Label157.TabIndex = 16340
        Me.Label157.Text = "Label1"
        Me.Label157.Visible = False
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(61, 63)
        Me.Label156.Margin = New System.Windows.Forms.Padding(0)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(41, 12)
        Me.Label156.TabIndex = 16339
        Me.Label156.Text = "Label1"
        Me.Label156.Visible = False
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(53, 55)
        Me.Label155.Margin = New System.Windows.Forms.Padding(0)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(41, 12)
        Me.Label155.TabIndex = 16338
        Me.Label155.Text = "Label1"
        Me.Label155.Visible = False
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(45, 47)
        Me.Label154.Margin = New System.Windows.Forms.Padding(0)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(41, 12)
        Me.Label154.TabIndex = 16337
        Me.Label154.Text = "Label1"
        Me.Label154.Visible = False
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(37, 39)
        Me.Label153.Margin = New System.Windows.Forms.Padding(0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(41, 12)
        Me.Label153.TabIndex = 16336
        Me.Label153.Text = "Label1"
        Me.Label153.Visible = False
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(29, 31)
        Me.Label152.Margin = New System.Windows.Forms.Padding(0)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(41, 12)
        Me.Label152.TabIndex = 16335
        Me.Label152.Text = "Label1"
        Me.Label152.Visible = False
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(21, 23)
        Me.Label151.Margin = New System.Windows.Forms.Padding(0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(41, 12)
        Me.Label151.TabIndex = 16334
        Me.Label151.Text = "Label1"
        Me.Label151.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(5, 7)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(41, 12)
        Me.Label149.TabIndex = 16332
        Me.Label149.Text = "Label1"
        Me.Label149.Visible = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(-3, -1)
        Me.Label148.Margin = New System.Windows.Forms.Padding(0)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(41, 12)
        Me.Label148.TabIndex = 16331
        Me.Label148.Text = "Label1"
        Me.Label148.Visible = False
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(-11, -9)
        Me.Label147.Margin = New System.Windows.Forms.Padding(0)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(41, 12)
        Me.Label147.TabIndex = 16330
        Me.Label147.Text = "Label1"
        Me.Label147.Visible = False
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(711, 711)
        Me.Label146.Margin = New System.Windows.Forms.Padding(0)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(41, 12)
        Me.Label146.TabIndex = 16329
        Me.Label146.Text = "Label1"
        Me.Label146.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(13, 15)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(41, 12)
        Me.Label150.TabIndex = 16333
        Me.Label150.Text = "Label1"
        Me.Label150.Visible = False
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(703, 703)
        Me.Label145.Margin = New System.Windows.Forms.Padding(0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(41, 12)
        Me.Label145.TabIndex = 16328
        Me.Label145.Text = "Label1"
        Me.Label145.Visible = False
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(695, 695)
        Me.Label144.Margin = New System.Windows.Forms.Padding(0)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(41, 12)
        Me.Label144.TabIndex = 16327
        Me.Label144.Text = "Label1"
        Me.Label144.Visible = False
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(687, 687)
        Me.Label143.Margin = New System.Windows.Forms.Padding(0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(41, 12)
        Me.Label143.TabIndex = 16326
        Me.Label143.Text = "Label1"
        Me.Label143.Visible = False
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(679, 679)
        Me.Label142.Margin = New System.Windows.Forms.Padding(0)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(41, 12)
        Me.Label142.TabIndex = 16325
        Me.Label142.Text = "Label1"
        Me.Label142.Visible = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(671, 671)
        Me.Label141.Margin = New System.Windows.Forms.Padding(0)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(41, 12)
        Me.Label141.TabIndex = 16324
        Me.Label141.Text = "Label1"
        Me.Label141.Visible = False
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(663, 663)
        Me.Label140.Margin = New System.Windows.Forms.Padding(0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(41, 12)
        Me.Label140.TabIndex = 16323
        Me.Label140.Text = "Label1"
    End Sub
End Class
