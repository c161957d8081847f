Partial Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'Label429
        '
        Label429.AutoSize = True
        Label429.Location = New System.Drawing.Point(-11, -25)
        Label429.Margin = New System.Windows.Forms.Padding(0)
        Label429.Name = "Label429"
        Label429.Size = New System.Drawing.Size(37, 12)
        Label429.TabIndex = 16463
        Label429.Text = "Label1"
        Label429.Visible = False
        '
        'Label428
        '
        Label428.AutoSize = True
        Label428.Location = New System.Drawing.Point(-11, -25)
        Label428.Margin = New System.Windows.Forms.Padding(0)
        Label428.Name = "Label428"
        Label428.Size = New System.Drawing.Size(37, 12)
        Label428.TabIndex = 16462
        Label428.Text = "Label1"
        Label428.Visible = False
        '
        'Label427
        '
        Label427.AutoSize = True
        Label427.Location = New System.Drawing.Point(-11, -25)
        Label427.Margin = New System.Windows.Forms.Padding(0)
        Label427.Name = "Label427"
        Label427.Size = New System.Drawing.Size(37, 12)
        Label427.TabIndex = 16461
        Label427.Text = "Label1"
        Label427.Visible = False
        '
        'Label426
        '
        Label426.AutoSize = True
        Label426.Location = New System.Drawing.Point(-11, -25)
        Label426.Margin = New System.Windows.Forms.Padding(0)
        Label426.Name = "Label426"
        Label426.Size = New System.Drawing.Size(37, 12)
        Label426.TabIndex = 16460
        Label426.Text = "Label1"
        Label426.Visible = False
        '
        'Label422
        '
        Label422.AutoSize = True
        Label422.Location = New System.Drawing.Point(-11, -25)
        Label422.Margin = New System.Windows.Forms.Padding(0)
        Label422.Name = "Label422"
        Label422.Size = New System.Drawing.Size(37, 12)
        Label422.TabIndex = 16456
        Label422.Text = "Label1"
        Label422.Visible = False
        '
        'Label421
        '
        Label421.AutoSize = True
        Label421.Location = New System.Drawing.Point(-11, -25)
        Label421.Margin = New System.Windows.Forms.Padding(0)
        Label421.Name = "Label421"
        Label421.Size = New System.Drawing.Size(37, 12)
        Label421.TabIndex = 16455
        Label421.Text = "Label1"
        Label421.Visible = False
        '
        'Label420
        '
        Label420.AutoSize = True
        Label420.Location = New System.Drawing.Point(-11, -25)
        Label420.Margin = New System.Windows.Forms.Padding(0)
        Label420.Name = "Label420"
        Label420.Size = New System.Drawing.Size(37, 12)
        Label420.TabIndex = 16454
        Label420.Text = "Label1"
        Label420.Visible = False
        '
        'Label419
        '
        Label419.AutoSize = True
        Label419.Location = New System.Drawing.Point(-11, -25)
        Label419.Margin = New System.Windows.Forms.Padding(0)
        Label419.Name = "Label419"
        Label419.Size = New System.Drawing.Size(37, 12)
        Label419.TabIndex = 16453
        Label419.Text = "Label1"
        Label419.Visible = False
        '
        'Label425
        '
        Label425.AutoSize = True
        Label425.Location = New System.Drawing.Point(-11, -25)
        Label425.Margin = New System.Windows.Forms.Padding(0)
        Label425.Name = "Label425"
        Label425.Size = New System.Drawing.Size(37, 12)
        Label425.TabIndex = 16459
        Label425.Text = "Label1"
        Label425.Visible = False
        '
        'Label424
        '
        Label424.AutoSize = True
        Label424.Location = New System.Drawing.Point(-11, -25)
        Label424.Margin = New System.Windows.Forms.Padding(0)
        Label424.Name = "Label424"
        Label424.Size = New System.Drawing.Size(37, 12)
        Label424.TabIndex = 16458
        Label424.Text = "Label1"
        Label424.Visible = False
        '
        'Label423
        '
        Label423.AutoSize = True
        Label423.Location = New System.Drawing.Point(-11, -25)
        Label423.Margin = New System.Windows.Forms.Padding(0)
        Label423.Name = "Label423"
        Label423.Size = New System.Drawing.Size(37, 12)
        Label423.TabIndex = 16457
        Label423.Text = "Label1"
        Label423.Visible = False
        '
        'Label418
        '
        Label418.AutoSize = True
        Label418.Location = New System.Drawing.Point(-11, -25)
        Label418.Margin = New System.Windows.Forms.Padding(0)
        Label418.Name = "Label418"
        Label418.Size = New System.Drawing.Size(37, 12)
        Label418.TabIndex = 16452
        Label418.Text = "Label1"
        Label418.Visible = False
        '
        'Label416
        '
        Label416.AutoSize = True
        Label416.Location = New System.Drawing.Point(-11, -25)
        Label416.Margin = New System.Windows.Forms.Padding(0)
        Label416.Name = "Label416"
        Label416.Size = New System.Drawing.Size(37, 12)
        Label416.TabIndex = 16450
        Label416.Text = "Label1"
        Label416.Visible = False
        '
        'Label415
        '
        Label415.AutoSize = True
        Label415.Location = New System.Drawing.Point(-11, -25)
        Label415.Margin = New System.Windows.Forms.Padding(0)
        Label415.Name = "Label415"
        Label415.Size = New System.Drawing.Size(37, 12)
        Label415.TabIndex = 16449
        Label415.Text = "Label1"
        Label415.Visible = False
        '
        'Label414
        '
        Label414.AutoSize = True
        Label414.Location = New System.Drawing.Point(-11, -25)
        Label414.Margin = New System.Windows.Forms.Padding(0)
        Label414.Name = "Label414"
        Label414.Size = New System.Drawing.Size(37, 12)
        Label414.TabIndex = 16448
        Label414.Text = "Label1"
        Label414.Visible = False
        '
        'Label413
        '
        Label413.AutoSize = True
        Label413.Location = New System.Drawing.Point(-11, -25)
        Label413.Margin = New System.Windows.Forms.Padding(0)
        Label413.Name = "Label413"
        Label413.Size = New System.Drawing.Size(37, 12)
        Label413.TabIndex = 16447
        Label413.Text = "Label1"
        Label413.Visible = False
        '
        'Label417
        '
        Label417.AutoSize = True
        Label417.Location = New System.Drawing.Point(-11, -25)
        Label417.Margin = New System.Windows.Forms.Padding(0)
        Label417.Name = "Label417"
        Label417.Size = New System.Drawing.Size(37, 12)
        Label417.TabIndex = 16451
        Label417.Text = "Label1"
        Label417.Visible = False
        '
        'Label412
        '
        Label412.AutoSize = True
        Label412.Location = New System.Drawing.Point(-11, -25)
        Label412.Margin = New System.Windows.Forms.Padding(0)
        Label412.Name = "Label412"
        Label412.Size = New System.Drawing.Size(37, 12)
        Label412.TabIndex = 16446
        Label412.Text = "Label1"
        Label412.Visible = False
        '
        'Label45
        '
        Label45.AutoSize = True
        Label45.Location = New System.Drawing.Point(-11, -25)
        Label45.Margin = New System.Windows.Forms.Padding(0)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(37, 12)
        Label45.TabIndex = 16439
        Label45.Text = "Label1"
        Label45.Visible = False
        '
        'Label411
        '
        Label411.AutoSize = True
        Label411.Location = New System.Drawing.Point(-11, -25)
        Label411.Margin = New System.Windows.Forms.Padding(0)
        Label411.Name = "Label411"
        Label411.Size = New System.Drawing.Size(37, 12)
        Label411.TabIndex = 16445
        Label411.Text = "Label1"
        Label411.Visible = False
        '
        'Label410
        '
        Label410.AutoSize = True
        Label410.Location = New System.Drawing.Point(-11, -25)
        Label410.Margin = New System.Windows.Forms.Padding(0)
        Label410.Name = "Label410"
        Label410.Size = New System.Drawing.Size(37, 12)
        Label410.TabIndex = 16444
        Label410.Text = "Label1"
        Label410.Visible = False
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Location = New System.Drawing.Point(-11, -25)
        Label49.Margin = New System.Windows.Forms.Padding(0)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(37, 12)
        Label49.TabIndex = 16443
        Label49.Text = "Label1"
        Label49.Visible = False
        '
        'Label48
        '
        Label48.AutoSize = True
        Label48.Location = New System.Drawing.Point(-11, -25)
        Label48.Margin = New System.Windows.Forms.Padding(0)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(37, 12)
        Label48.TabIndex = 16442
        Label48.Text = "Label1"
        Label48.Visible = False
        '
        'Label47
        '
        Label47.AutoSize = True
        Label47.Location = New System.Drawing.Point(-11, -25)
        Label47.Margin = New System.Windows.Forms.Padding(0)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(37, 12)
        Label47.TabIndex = 16441
        Label47.Text = "Label1"
        Label47.Visible = False
        '
        'Label46
        '
        Label46.AutoSize = True
        Label46.Location = New System.Drawing.Point(-11, -25)
        Label46.Margin = New System.Windows.Forms.Padding(0)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(37, 12)
        Label46.TabIndex = 16440
        Label46.Text = "Label1"
        Label46.Visible = False
        '
        'Label44
        '
        Label44.AutoSize = True
        Label44.Location = New System.Drawing.Point(-11, -25)
        Label44.Margin = New System.Windows.Forms.Padding(0)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(37, 12)
        Label44.TabIndex = 16438
        Label44.Text = "Label1"
        Label44.Visible = False
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Location = New System.Drawing.Point(-11, -25)
        Label43.Margin = New System.Windows.Forms.Padding(0)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(37, 12)
        Label43.TabIndex = 16437
        Label43.Text = "Label1"
        Label43.Visible = False
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Location = New System.Drawing.Point(-11, -25)
        Label42.Margin = New System.Windows.Forms.Padding(0)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(37, 12)
        Label42.TabIndex = 16436
        Label42.Text = "Label1"
        Label42.Visible = False
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Location = New System.Drawing.Point(-11, -25)
        Label41.Margin = New System.Windows.Forms.Padding(0)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(37, 12)
        Label41.TabIndex = 16435
        Label41.Text = "Label1"
        Label41.Visible = False
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Location = New System.Drawing.Point(451, 39)
        Label40.Margin = New System.Windows.Forms.Padding(0)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(43, 12)
        Label40.TabIndex = 16434
        Label40.Text = "Label40"
        Label40.Visible = False
        '
        'Label340
        '
        Label340.AutoSize = True
        Label340.Location = New System.Drawing.Point(-11, -25)
        Label340.Margin = New System.Windows.Forms.Padding(0)
        Label340.Name = "Label340"
        Label340.Size = New System.Drawing.Size(37, 12)
        Label340.TabIndex = 16433
        Label340.Text = "Label1"
        Label340.Visible = False
        '
        'Label339
        '
        Label339.AutoSize = True
        Label339.Location = New System.Drawing.Point(-11, -25)
        Label339.Margin = New System.Windows.Forms.Padding(0)
        Label339.Name = "Label339"
        Label339.Size = New System.Drawing.Size(37, 12)
        Label339.TabIndex = 16432
        Label339.Text = "Label1"
        Label339.Visible = False
        '
        'Label338
        '
        Label338.AutoSize = True
        Label338.Location = New System.Drawing.Point(-11, -25)
        Label338.Margin = New System.Windows.Forms.Padding(0)
        Label338.Name = "Label338"
        Label338.Size = New System.Drawing.Size(37, 12)
        Label338.TabIndex = 16431
        Label338.Text = "Label1"
        Label338.Visible = False
        '
        'Label337
        '
        Label337.AutoSize = True
        Label337.Location = New System.Drawing.Point(-11, -25)
        Label337.Margin = New System.Windows.Forms.Padding(0)
        Label337.Name = "Label337"
        Label337.Size = New System.Drawing.Size(37, 12)
        Label337.TabIndex = 16430
        Label337.Text = "Label1"
        Label337.Visible = False
        '
        'Label336
        '
        Label336.AutoSize = True
        Label336.Location = New System.Drawing.Point(-11, -25)
        Label336.Margin = New System.Windows.Forms.Padding(0)
        Label336.Name = "Label336"
        Label336.Size = New System.Drawing.Size(37, 12)
        Label336.TabIndex = 16429
        Label336.Text = "Label1"
        Label336.Visible = False
        '
        'Label335
        '
        Label335.AutoSize = True
        Label335.Location = New System.Drawing.Point(-11, -25)
        Label335.Margin = New System.Windows.Forms.Padding(0)
        Label335.Name = "Label335"
        Label335.Size = New System.Drawing.Size(37, 12)
        Label335.TabIndex = 16428
        Label335.Text = "Label1"
        Label335.Visible = False
        '
        'Label334
        '
        Label334.AutoSize = True
        Label334.Location = New System.Drawing.Point(-11, -25)
        Label334.Margin = New System.Windows.Forms.Padding(0)
        Label334.Name = "Label334"
        Label334.Size = New System.Drawing.Size(37, 12)
        Label334.TabIndex = 16427
        Label334.Text = "Label1"
        Label334.Visible = False
        '
        'Label333
        '
        Label333.AutoSize = True
        Label333.Location = New System.Drawing.Point(-11, -25)
        Label333.Margin = New System.Windows.Forms.Padding(0)
        Label333.Name = "Label333"
        Label333.Size = New System.Drawing.Size(37, 12)
        Label333.TabIndex = 16426
        Label333.Text = "Label1"
        Label333.Visible = False
        '
        'Label332
        '
        Label332.AutoSize = True
        Label332.Location = New System.Drawing.Point(-11, -25)
        Label332.Margin = New System.Windows.Forms.Padding(0)
        Label332.Name = "Label332"
        Label332.Size = New System.Drawing.Size(37, 12)
        Label332.TabIndex = 16425
        Label332.Text = "Label1"
        Label332.Visible = False
        '
        'Label331
        '
        Label331.AutoSize = True
        Label331.Location = New System.Drawing.Point(-11, -25)
        Label331.Margin = New System.Windows.Forms.Padding(0)
        Label331.Name = "Label331"
        Label331.Size = New System.Drawing.Size(37, 12)
        Label331.TabIndex = 16424
        Label331.Text = "Label1"
        Label331.Visible = False
        '
        'Label330
        '
        Label330.AutoSize = True
        Label330.Location = New System.Drawing.Point(-11, -25)
        Label330.Margin = New System.Windows.Forms.Padding(0)
        Label330.Name = "Label330"
        Label330.Size = New System.Drawing.Size(37, 12)
        Label330.TabIndex = 16423
        Label330.Text = "Label1"
        Label330.Visible = False
        '
        'Label329
        '
        Label329.AutoSize = True
        Label329.Location = New System.Drawing.Point(-11, -25)
        Label329.Margin = New System.Windows.Forms.Padding(0)
        Label329.Name = "Label329"
        Label329.Size = New System.Drawing.Size(37, 12)
        Label329.TabIndex = 16422
        Label329.Text = "Label1"
        Label329.Visible = False
        '
        'Label328
        '
        Label328.AutoSize = True
        Label328.Location = New System.Drawing.Point(-11, -25)
        Label328.Margin = New System.Windows.Forms.Padding(0)
        Label328.Name = "Label328"
        Label328.Size = New System.Drawing.Size(37, 12)
        Label328.TabIndex = 16421
        Label328.Text = "Label1"
        Label328.Visible = False
        '
        'Label327
        '
        Label327.AutoSize = True
        Label327.Location = New System.Drawing.Point(-11, -25)
        Label327.Margin = New System.Windows.Forms.Padding(0)
        Label327.Name = "Label327"
        Label327.Size = New System.Drawing.Size(37, 12)
        Label327.TabIndex = 16420
        Label327.Text = "Label1"
        Label327.Visible = False
        '
        'Label326
        '
        Label326.AutoSize = True
        Label326.Location = New System.Drawing.Point(-11, -25)
        Label326.Margin = New System.Windows.Forms.Padding(0)
        Label326.Name = "Label326"
        Label326.Size = New System.Drawing.Size(37, 12)
        Label326.TabIndex = 16419
        Label326.Text = "Label1"
        Label326.Visible = False
        '
        'Label325
        '
        Label325.AutoSize = True
        Label325.Location = New System.Drawing.Point(-11, -25)
        Label325.Margin = New System.Windows.Forms.Padding(0)
        Label325.Name = "Label325"
        Label325.Size = New System.Drawing.Size(37, 12)
        Label325.TabIndex = 16418
        Label325.Text = "Label1"
        Label325.Visible = False
        '
        'Label324
        '
        Label324.AutoSize = True
        Label324.Location = New System.Drawing.Point(-11, -25)
        Label324.Margin = New System.Windows.Forms.Padding(0)
        Label324.Name = "Label324"
        Label324.Size = New System.Drawing.Size(37, 12)
        Label324.TabIndex = 16417
        Label324.Text = "Label1"
        Label324.Visible = False
        '
        'Label323
        '
        Label323.AutoSize = True
        Label323.Location = New System.Drawing.Point(-11, -25)
        Label323.Margin = New System.Windows.Forms.Padding(0)
        Label323.Name = "Label323"
        Label323.Size = New System.Drawing.Size(37, 12)
        Label323.TabIndex = 16416
        Label323.Text = "Label1"
        Label323.Visible = False
        '
        'Label322
        '
        Label322.AutoSize = True
        Label322.Location = New System.Drawing.Point(-11, -25)
        Label322.Margin = New System.Windows.Forms.Padding(0)
        Label322.Name = "Label322"
        Label322.Size = New System.Drawing.Size(37, 12)
        Label322.TabIndex = 16415
        Label322.Text = "Label1"
        Label322.Visible = False
        '
        'Label321
        '
        Label321.AutoSize = True
        Label321.Location = New System.Drawing.Point(-11, -25)
        Label321.Margin = New System.Windows.Forms.Padding(0)
        Label321.Name = "Label321"
        Label321.Size = New System.Drawing.Size(37, 12)
        Label321.TabIndex = 16414
        Label321.Text = "Label1"
        Label321.Visible = False
        '
        'Label320
        '
        Label320.AutoSize = True
        Label320.Location = New System.Drawing.Point(-11, -25)
        Label320.Margin = New System.Windows.Forms.Padding(0)
        Label320.Name = "Label320"
        Label320.Size = New System.Drawing.Size(37, 12)
        Label320.TabIndex = 16413
        Label320.Text = "Label1"
        Label320.Visible = False
        '
        'Label319
        '
        Label319.AutoSize = True
        Label319.Location = New System.Drawing.Point(-11, -25)
        Label319.Margin = New System.Windows.Forms.Padding(0)
        Label319.Name = "Label319"
        Label319.Size = New System.Drawing.Size(37, 12)
        Label319.TabIndex = 16412
        Label319.Text = "Label1"
        Label319.Visible = False
        '
        'Label318
        '
        Label318.AutoSize = True
        Label318.Location = New System.Drawing.Point(-11, -25)
        Label318.Margin = New System.Windows.Forms.Padding(0)
        Label318.Name = "Label318"
        Label318.Size = New System.Drawing.Size(37, 12)
        Label318.TabIndex = 16411
        Label318.Text = "Label1"
        Label318.Visible = False
        '
        'Label317
        '
        Label317.AutoSize = True
        Label317.Location = New System.Drawing.Point(-11, -25)
        Label317.Margin = New System.Windows.Forms.Padding(0)
        Label317.Name = "Label317"
        Label317.Size = New System.Drawing.Size(37, 12)
        Label317.TabIndex = 16410
        Label317.Text = "Label1"
        Label317.Visible = False
        '
        'Label316
        '
        Label316.AutoSize = True
        Label316.Location = New System.Drawing.Point(-11, -25)
        Label316.Margin = New System.Windows.Forms.Padding(0)
        Label316.Name = "Label316"
        Label316.Size = New System.Drawing.Size(37, 12)
        Label316.TabIndex = 16409
        Label316.Text = "Label1"
        Label316.Visible = False
        '
        'Label315
        '
        Label315.AutoSize = True
        Label315.Location = New System.Drawing.Point(-11, -25)
        Label315.Margin = New System.Windows.Forms.Padding(0)
        Label315.Name = "Label315"
        Label315.Size = New System.Drawing.Size(37, 12)
        Label315.TabIndex = 16408
        Label315.Text = "Label1"
        Label315.Visible = False
        '
        'Label314
        '
        Label314.AutoSize = True
        Label314.Location = New System.Drawing.Point(-11, -25)
        Label314.Margin = New System.Windows.Forms.Padding(0)
        Label314.Name = "Label314"
        Label314.Size = New System.Drawing.Size(37, 12)
        Label314.TabIndex = 16407
        Label314.Text = "Label1"
        Label314.Visible = False
        '
        'Label313
        '
        Label313.AutoSize = True
        Label313.Location = New System.Drawing.Point(-11, -25)
        Label313.Margin = New System.Windows.Forms.Padding(0)
        Label313.Name = "Label313"
        Label313.Size = New System.Drawing.Size(37, 12)
        Label313.TabIndex = 16406
        Label313.Text = "Label1"
        Label313.Visible = False
        '
        'Label312
        '
        Label312.AutoSize = True
        Label312.Location = New System.Drawing.Point(-11, -25)
        Label312.Margin = New System.Windows.Forms.Padding(0)
        Label312.Name = "Label312"
        Label312.Size = New System.Drawing.Size(37, 12)
        Label312.TabIndex = 16405
        Label312.Text = "Label1"
        Label312.Visible = False
        '
        'Label311
        '
        Label311.AutoSize = True
        Label311.Location = New System.Drawing.Point(-11, -25)
        Label311.Margin = New System.Windows.Forms.Padding(0)
        Label311.Name = "Label311"
        Label311.Size = New System.Drawing.Size(37, 12)
        Label311.TabIndex = 16404
        Label311.Text = "Label1"
        Label311.Visible = False
        '
        'Label310
        '
        Label310.AutoSize = True
        Label310.Location = New System.Drawing.Point(-11, -25)
        Label310.Margin = New System.Windows.Forms.Padding(0)
        Label310.Name = "Label310"
        Label310.Size = New System.Drawing.Size(37, 12)
        Label310.TabIndex = 16403
        Label310.Text = "Label1"
        Label310.Visible = False
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Location = New System.Drawing.Point(-11, -25)
        Label39.Margin = New System.Windows.Forms.Padding(0)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(37, 12)
        Label39.TabIndex = 16402
        Label39.Text = "Label1"
        Label39.Visible = False
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(-11, -25)
        Label38.Margin = New System.Windows.Forms.Padding(0)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(37, 12)
        Label38.TabIndex = 16401
        Label38.Text = "Label1"
        Label38.Visible = False
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.Location = New System.Drawing.Point(-11, -25)
        Label37.Margin = New System.Windows.Forms.Padding(0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(37, 12)
        Label37.TabIndex = 16400
        Label37.Text = "Label1"
        Label37.Visible = False
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.Location = New System.Drawing.Point(-11, -25)
        Label36.Margin = New System.Windows.Forms.Padding(0)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(37, 12)
        Label36.TabIndex = 16399
        Label36.Text = "Label1"
        Label36.Visible = False
        '
        'Label35
        '
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(-11, -25)
        Label35.Margin = New System.Windows.Forms.Padding(0)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(37, 12)
        Label35.TabIndex = 16398
        Label35.Text = "Label1"
        Label35.Visible = False
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Location = New System.Drawing.Point(-11, -25)
        Label34.Margin = New System.Windows.Forms.Padding(0)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(37, 12)
        Label34.TabIndex = 16397
        Label34.Text = "Label1"
        Label34.Visible = False
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Location = New System.Drawing.Point(-11, -25)
        Label33.Margin = New System.Windows.Forms.Padding(0)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(37, 12)
        Label33.TabIndex = 16396
        Label33.Text = "Label1"
        Label33.Visible = False
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Location = New System.Drawing.Point(-11, -25)
        Label32.Margin = New System.Windows.Forms.Padding(0)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(37, 12)
        Label32.TabIndex = 16395
        Label32.Text = "Label1"
        Label32.Visible = False
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Location = New System.Drawing.Point(-11, -25)
        Label31.Margin = New System.Windows.Forms.Padding(0)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(37, 12)
        Label31.TabIndex = 16394
        Label31.Text = "Label1"
        Label31.Visible = False
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Location = New System.Drawing.Point(451, 20)
        Label30.Margin = New System.Windows.Forms.Padding(0)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(43, 12)
        Label30.TabIndex = 16393
        Label30.Text = "Label30"
        Label30.Visible = False
        '
        'Label250
        '
        Label250.AutoSize = True
        Label250.Location = New System.Drawing.Point(-11, -25)
        Label250.Margin = New System.Windows.Forms.Padding(0)
        Label250.Name = "Label250"
        Label250.Size = New System.Drawing.Size(37, 12)
        Label250.TabIndex = 16392
        Label250.Text = "Label1"
        Label250.Visible = False
        '
        'Label249
        '
        Label249.AutoSize = True
        Label249.Location = New System.Drawing.Point(-11, -25)
        Label249.Margin = New System.Windows.Forms.Padding(0)
        Label249.Name = "Label249"
        Label249.Size = New System.Drawing.Size(37, 12)
        Label249.TabIndex = 16391
        Label249.Text = "Label1"
        Label249.Visible = False
        '
        'Label248
        '
        Label248.AutoSize = True
        Label248.Location = New System.Drawing.Point(-11, -25)
        Label248.Margin = New System.Windows.Forms.Padding(0)
        Label248.Name = "Label248"
        Label248.Size = New System.Drawing.Size(37, 12)
        Label248.TabIndex = 16390
        Label248.Text = "Label1"
        Label248.Visible = False
        '
        'Label247
        '
        Label247.AutoSize = True
        Label247.Location = New System.Drawing.Point(-11, -25)
        Label247.Margin = New System.Windows.Forms.Padding(0)
        Label247.Name = "Label247"
        Label247.Size = New System.Drawing.Size(37, 12)
        Label247.TabIndex = 16389
        Label247.Text = "Label1"
        Label247.Visible = False
        '
        'Label246
        '
        Label246.AutoSize = True
        Label246.Location = New System.Drawing.Point(-11, -25)
        Label246.Margin = New System.Windows.Forms.Padding(0)
        Label246.Name = "Label246"
        Label246.Size = New System.Drawing.Size(37, 12)
        Label246.TabIndex = 16388
        Label246.Text = "Label1"
        Label246.Visible = False
        '
        'Label245
        '
        Label245.AutoSize = True
        Label245.Location = New System.Drawing.Point(-11, -25)
        Label245.Margin = New System.Windows.Forms.Padding(0)
        Label245.Name = "Label245"
        Label245.Size = New System.Drawing.Size(37, 12)
        Label245.TabIndex = 16387
        Label245.Text = "Label1"
        Label245.Visible = False
        '
        'Label244
        '
        Label244.AutoSize = True
        Label244.Location = New System.Drawing.Point(-11, -25)
        Label244.Margin = New System.Windows.Forms.Padding(0)
        Label244.Name = "Label244"
        Label244.Size = New System.Drawing.Size(37, 12)
        Label244.TabIndex = 16386
        Label244.Text = "Label1"
        Label244.Visible = False
        '
        'Label243
        '
        Label243.AutoSize = True
        Label243.Location = New System.Drawing.Point(-11, -25)
        Label243.Margin = New System.Windows.Forms.Padding(0)
        Label243.Name = "Label243"
        Label243.Size = New System.Drawing.Size(37, 12)
        Label243.TabIndex = 16385
        Label243.Text = "Label1"
        Label243.Visible = False
        '
        'Label242
        '
        Label242.AutoSize = True
        Label242.Location = New System.Drawing.Point(-11, -25)
        Label242.Margin = New System.Windows.Forms.Padding(0)
        Label242.Name = "Label242"
        Label242.Size = New System.Drawing.Size(37, 12)
        Label242.TabIndex = 16384
        Label242.Text = "Label1"
        Label242.Visible = False
        '
        'Label241
        '
        Label241.AutoSize = True
        Label241.Location = New System.Drawing.Point(-11, -25)
        Label241.Margin = New System.Windows.Forms.Padding(0)
        Label241.Name = "Label241"
        Label241.Size = New System.Drawing.Size(37, 12)
        Label241.TabIndex = 16383
        Label241.Text = "Label1"
        Label241.Visible = False
        '
        'Label240
        '
        Label240.AutoSize = True
        Label240.Location = New System.Drawing.Point(-11, -25)
        Label240.Margin = New System.Windows.Forms.Padding(0)
        Label240.Name = "Label240"
        Label240.Size = New System.Drawing.Size(37, 12)
        Label240.TabIndex = 16382
        Label240.Text = "Label1"
        Label240.Visible = False
        '
        'Label239
        '
        Label239.AutoSize = True
        Label239.Location = New System.Drawing.Point(-11, -25)
        Label239.Margin = New System.Windows.Forms.Padding(0)
        Label239.Name = "Label239"
        Label239.Size = New System.Drawing.Size(37, 12)
        Label239.TabIndex = 16381
        Label239.Text = "Label1"
        Label239.Visible = False
        '
        'Label238
        '
        Label238.AutoSize = True
        Label238.Location = New System.Drawing.Point(-11, -25)
        Label238.Margin = New System.Windows.Forms.Padding(0)
        Label238.Name = "Label238"
        Label238.Size = New System.Drawing.Size(37, 12)
        Label238.TabIndex = 16380
        Label238.Text = "Label1"
        Label238.Visible = False
        '
        'Label237
        '
        Label237.AutoSize = True
        Label237.Location = New System.Drawing.Point(709, 695)
        Label237.Margin = New System.Windows.Forms.Padding(0)
        Label237.Name = "Label237"
        Label237.Size = New System.Drawing.Size(37, 12)
        Label237.TabIndex = 16379
        Label237.Text = "Label1"
        Label237.Visible = False
        '
        'Label236
        '
        Label236.AutoSize = True
        Label236.Location = New System.Drawing.Point(701, 687)
        Label236.Margin = New System.Windows.Forms.Padding(0)
        Label236.Name = "Label236"
        Label236.Size = New System.Drawing.Size(37, 12)
        Label236.TabIndex = 16378
        Label236.Text = "Label1"
        Label236.Visible = False
        '
        'Label235
        '
        Label235.AutoSize = True
        Label235.Location = New System.Drawing.Point(693, 679)
        Label235.Margin = New System.Windows.Forms.Padding(0)
        Label235.Name = "Label235"
        Label235.Size = New System.Drawing.Size(37, 12)
        Label235.TabIndex = 16377
        Label235.Text = "Label1"
        Label235.Visible = False
        '
        'Label230
        '
        Label230.AutoSize = True
        Label230.Location = New System.Drawing.Point(653, 639)
        Label230.Margin = New System.Windows.Forms.Padding(0)
        Label230.Name = "Label230"
        Label230.Size = New System.Drawing.Size(37, 12)
        Label230.TabIndex = 16372
        Label230.Text = "Label1"
        Label230.Visible = False
        '
        'Label234
        '
        Label234.AutoSize = True
        Label234.Location = New System.Drawing.Point(685, 671)
        Label234.Margin = New System.Windows.Forms.Padding(0)
        Label234.Name = "Label234"
        Label234.Size = New System.Drawing.Size(37, 12)
        Label234.TabIndex = 16376
        Label234.Text = "Label1"
        Label234.Visible = False
        '
        'Label233
        '
        Label233.AutoSize = True
        Label233.Location = New System.Drawing.Point(677, 663)
        Label233.Margin = New System.Windows.Forms.Padding(0)
        Label233.Name = "Label233"
        Label233.Size = New System.Drawing.Size(37, 12)
        Label233.TabIndex = 16375
        Label233.Text = "Label1"
        Label233.Visible = False
        '
        'Label232
        '
        Label232.AutoSize = True
        Label232.Location = New System.Drawing.Point(669, 655)
        Label232.Margin = New System.Windows.Forms.Padding(0)
        Label232.Name = "Label232"
        Label232.Size = New System.Drawing.Size(37, 12)
        Label232.TabIndex = 16374
        Label232.Text = "Label1"
        Label232.Visible = False
        '
        'Label231
        '
        Label231.AutoSize = True
        Label231.Location = New System.Drawing.Point(661, 647)
        Label231.Margin = New System.Windows.Forms.Padding(0)
        Label231.Name = "Label231"
        Label231.Size = New System.Drawing.Size(37, 12)
        Label231.TabIndex = 16373
        Label231.Text = "Label1"
        Label231.Visible = False
        '
        'Label219
        '
        Label219.AutoSize = True
        Label219.Location = New System.Drawing.Point(645, 631)
        Label219.Margin = New System.Windows.Forms.Padding(0)
        Label219.Name = "Label219"
        Label219.Size = New System.Drawing.Size(37, 12)
        Label219.TabIndex = 16371
        Label219.Text = "Label1"
        Label219.Visible = False
        '
        'Label218
        '
        Label218.AutoSize = True
        Label218.Location = New System.Drawing.Point(637, 623)
        Label218.Margin = New System.Windows.Forms.Padding(0)
        Label218.Name = "Label218"
        Label218.Size = New System.Drawing.Size(37, 12)
        Label218.TabIndex = 16370
        Label218.Text = "Label1"
        Label218.Visible = False
        '
        'Label217
        '
        Label217.AutoSize = True
        Label217.Location = New System.Drawing.Point(629, 615)
        Label217.Margin = New System.Windows.Forms.Padding(0)
        Label217.Name = "Label217"
        Label217.Size = New System.Drawing.Size(37, 12)
        Label217.TabIndex = 16369
        Label217.Text = "Label1"
        Label217.Visible = False
        '
        'Label216
        '
        Label216.AutoSize = True
        Label216.Location = New System.Drawing.Point(621, 607)
        Label216.Margin = New System.Windows.Forms.Padding(0)
        Label216.Name = "Label216"
        Label216.Size = New System.Drawing.Size(37, 12)
        Label216.TabIndex = 16368
        Label216.Text = "Label1"
        Label216.Visible = False
        '
        'Label215
        '
        Label215.AutoSize = True
        Label215.Location = New System.Drawing.Point(613, 599)
        Label215.Margin = New System.Windows.Forms.Padding(0)
        Label215.Name = "Label215"
        Label215.Size = New System.Drawing.Size(37, 12)
        Label215.TabIndex = 16367
        Label215.Text = "Label1"
        Label215.Visible = False
        '
        'Label214
        '
        Label214.AutoSize = True
        Label214.Location = New System.Drawing.Point(605, 591)
        Label214.Margin = New System.Windows.Forms.Padding(0)
        Label214.Name = "Label214"
        Label214.Size = New System.Drawing.Size(37, 12)
        Label214.TabIndex = 16366
        Label214.Text = "Label1"
        Label214.Visible = False
        '
        'Label213
        '
        Label213.AutoSize = True
        Label213.Location = New System.Drawing.Point(597, 583)
        Label213.Margin = New System.Windows.Forms.Padding(0)
        Label213.Name = "Label213"
        Label213.Size = New System.Drawing.Size(37, 12)
        Label213.TabIndex = 16365
        Label213.Text = "Label1"
        Label213.Visible = False
        '
        'Label212
        '
        Label212.AutoSize = True
        Label212.Location = New System.Drawing.Point(589, 575)
        Label212.Margin = New System.Windows.Forms.Padding(0)
        Label212.Name = "Label212"
        Label212.Size = New System.Drawing.Size(37, 12)
        Label212.TabIndex = 16364
        Label212.Text = "Label1"
        Label212.Visible = False
        '
        'Label211
        '
        Label211.AutoSize = True
        Label211.Location = New System.Drawing.Point(581, 567)
        Label211.Margin = New System.Windows.Forms.Padding(0)
        Label211.Name = "Label211"
        Label211.Size = New System.Drawing.Size(37, 12)
        Label211.TabIndex = 16363
        Label211.Text = "Label1"
        Label211.Visible = False
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Location = New System.Drawing.Point(565, 551)
        Label29.Margin = New System.Windows.Forms.Padding(0)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(37, 12)
        Label29.TabIndex = 16361
        Label29.Text = "Label1"
        Label29.Visible = False
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Location = New System.Drawing.Point(557, 543)
        Label28.Margin = New System.Windows.Forms.Padding(0)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(37, 12)
        Label28.TabIndex = 16360
        Label28.Text = "Label1"
        Label28.Visible = False
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Location = New System.Drawing.Point(549, 535)
        Label27.Margin = New System.Windows.Forms.Padding(0)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(37, 12)
        Label27.TabIndex = 16359
        Label27.Text = "Label1"
        Label27.Visible = False
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Location = New System.Drawing.Point(541, 527)
        Label26.Margin = New System.Windows.Forms.Padding(0)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(37, 12)
        Label26.TabIndex = 16358
        Label26.Text = "Label1"
        Label26.Visible = False
        '
        'Label25
        '
        Label25.AutoSize = True
        Label25.Location = New System.Drawing.Point(533, 519)
        Label25.Margin = New System.Windows.Forms.Padding(0)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(37, 12)
        Label25.TabIndex = 16357
        Label25.Text = "Label1"
        Label25.Visible = False
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Location = New System.Drawing.Point(525, 511)
        Label24.Margin = New System.Windows.Forms.Padding(0)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(37, 12)
        Label24.TabIndex = 16356
        Label24.Text = "Label1"
        Label24.Visible = False
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Location = New System.Drawing.Point(517, 503)
        Label23.Margin = New System.Windows.Forms.Padding(0)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(37, 12)
        Label23.TabIndex = 16355
        Label23.Text = "Label1"
        Label23.Visible = False
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Location = New System.Drawing.Point(509, 495)
        Label22.Margin = New System.Windows.Forms.Padding(0)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(37, 12)
        Label22.TabIndex = 16354
        Label22.Text = "Label1"
        Label22.Visible = False
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Location = New System.Drawing.Point(501, 487)
        Label21.Margin = New System.Windows.Forms.Padding(0)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(37, 12)
        Label21.TabIndex = 16353
        Label21.Text = "Label1"
        Label21.Visible = False
        '
        'Label20
        '
        Label20.AutoSize = True
        Label20.Location = New System.Drawing.Point(451, 2)
        Label20.Margin = New System.Windows.Forms.Padding(0)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(43, 12)
        Label20.TabIndex = 16352
        Label20.Text = "Label20"
        Label20.Visible = False
        '
        'Label1110
        '
        Label1110.AutoSize = True
        Label1110.Location = New System.Drawing.Point(493, 479)
        Label1110.Margin = New System.Windows.Forms.Padding(0)
        Label1110.Name = "Label1110"
        Label1110.Size = New System.Drawing.Size(37, 12)
        Label1110.TabIndex = 16351
        Label1110.Text = "Label1"
        Label1110.Visible = False
        '
        'Label1109
        '
        Label1109.AutoSize = True
        Label1109.Location = New System.Drawing.Point(485, 471)
        Label1109.Margin = New System.Windows.Forms.Padding(0)
        Label1109.Name = "Label1109"
        Label1109.Size = New System.Drawing.Size(37, 12)
        Label1109.TabIndex = 16350
        Label1109.Text = "Label1"
        Label1109.Visible = False
        '
        'Label1108
        '
        Label1108.AutoSize = True
        Label1108.Location = New System.Drawing.Point(477, 463)
        Label1108.Margin = New System.Windows.Forms.Padding(0)
        Label1108.Name = "Label1108"
        Label1108.Size = New System.Drawing.Size(37, 12)
        Label1108.TabIndex = 16349
        Label1108.Text = "Label1"
        Label1108.Visible = False
        '
        'Label1107
        '
        Label1107.AutoSize = True
        Label1107.Location = New System.Drawing.Point(469, 455)
        Label1107.Margin = New System.Windows.Forms.Padding(0)
        Label1107.Name = "Label1107"
        Label1107.Size = New System.Drawing.Size(37, 12)
        Label1107.TabIndex = 16348
        Label1107.Text = "Label1"
        Label1107.Visible = False
        '
        'Label1106
        '
        Label1106.AutoSize = True
        Label1106.Location = New System.Drawing.Point(461, 447)
        Label1106.Margin = New System.Windows.Forms.Padding(0)
        Label1106.Name = "Label1106"
        Label1106.Size = New System.Drawing.Size(37, 12)
        Label1106.TabIndex = 16347
        Label1106.Text = "Label1"
        Label1106.Visible = False
        '
        'Label1105
        '
        Label1105.AutoSize = True
        Label1105.Location = New System.Drawing.Point(453, 439)
        Label1105.Margin = New System.Windows.Forms.Padding(0)
        Label1105.Name = "Label1105"
        Label1105.Size = New System.Drawing.Size(37, 12)
        Label1105.TabIndex = 16346
        Label1105.Text = "Label1"
        Label1105.Visible = False
        '
        'Label1104
        '
        Label1104.AutoSize = True
        Label1104.Location = New System.Drawing.Point(445, 431)
        Label1104.Margin = New System.Windows.Forms.Padding(0)
        Label1104.Name = "Label1104"
        Label1104.Size = New System.Drawing.Size(37, 12)
        Label1104.TabIndex = 16345
        Label1104.Text = "Label1"
        Label1104.Visible = False
        '
        'Label1103
        '
        Label1103.AutoSize = True
        Label1103.Location = New System.Drawing.Point(437, 423)
        Label1103.Margin = New System.Windows.Forms.Padding(0)
        Label1103.Name = "Label1103"
        Label1103.Size = New System.Drawing.Size(37, 12)
        Label1103.TabIndex = 16344
        Label1103.Text = "Label1"
        Label1103.Visible = False
        '
        'Label1102
        '
        Label1102.AutoSize = True
        Label1102.Location = New System.Drawing.Point(429, 415)
        Label1102.Margin = New System.Windows.Forms.Padding(0)
        Label1102.Name = "Label1102"
        Label1102.Size = New System.Drawing.Size(37, 12)
        Label1102.TabIndex = 16343
        Label1102.Text = "Label1"
        Label1102.Visible = False
        '
        'Label1101
        '
        Label1101.AutoSize = True
        Label1101.Location = New System.Drawing.Point(421, 407)
        Label1101.Margin = New System.Windows.Forms.Padding(0)
        Label1101.Name = "Label1101"
        Label1101.Size = New System.Drawing.Size(37, 12)
        Label1101.TabIndex = 16342
        Label1101.Text = "Label1"
        Label1101.Visible = False
        '
        'Label1100
        '
        Label1100.AutoSize = True
        Label1100.Location = New System.Drawing.Point(413, 399)
        Label1100.Margin = New System.Windows.Forms.Padding(0)
        Label1100.Name = "Label1100"
        Label1100.Size = New System.Drawing.Size(37, 12)
        Label1100.TabIndex = 16341
        Label1100.Text = "Label1"
        Label1100.Visible = False
        '
        'Label199
        '
        Label199.AutoSize = True
        Label199.Location = New System.Drawing.Point(405, 391)
        Label199.Margin = New System.Windows.Forms.Padding(0)
        Label199.Name = "Label199"
        Label199.Size = New System.Drawing.Size(37, 12)
        Label199.TabIndex = 16340
        Label199.Text = "Label1"
        Label199.Visible = False
        '
        'Label198
        '
        Label198.AutoSize = True
        Label198.Location = New System.Drawing.Point(397, 383)
        Label198.Margin = New System.Windows.Forms.Padding(0)
        Label198.Name = "Label198"
        Label198.Size = New System.Drawing.Size(37, 12)
        Label198.TabIndex = 16339
        Label198.Text = "Label1"
        Label198.Visible = False
        '
        'Label197
        '
        Label197.AutoSize = True
        Label197.Location = New System.Drawing.Point(389, 375)
        Label197.Margin = New System.Windows.Forms.Padding(0)
        Label197.Name = "Label197"
        Label197.Size = New System.Drawing.Size(37, 12)
        Label197.TabIndex = 16338
        Label197.Text = "Label1"
        Label197.Visible = False
        '
        'Label196
        '
        Label196.AutoSize = True
        Label196.Location = New System.Drawing.Point(381, 367)
        Label196.Margin = New System.Windows.Forms.Padding(0)
        Label196.Name = "Label196"
        Label196.Size = New System.Drawing.Size(37, 12)
        Label196.TabIndex = 16337
        Label196.Text = "Label1"
        Label196.Visible = False
        '
        'Label195
        '
        Label195.AutoSize = True
        Label195.Location = New System.Drawing.Point(373, 359)
        Label195.Margin = New System.Windows.Forms.Padding(0)
        Label195.Name = "Label195"
        Label195.Size = New System.Drawing.Size(37, 12)
        Label195.TabIndex = 16336
        Label195.Text = "Label1"
        Label195.Visible = False
        '
        'Label194
        '
        Label194.AutoSize = True
        Label194.Location = New System.Drawing.Point(365, 351)
        Label194.Margin = New System.Windows.Forms.Padding(0)
        Label194.Name = "Label194"
        Label194.Size = New System.Drawing.Size(37, 12)
        Label194.TabIndex = 16335
        Label194.Text = "Label1"
        Label194.Visible = False
        '
        'Label193
        '
        Label193.AutoSize = True
        Label193.Location = New System.Drawing.Point(357, 343)
        Label193.Margin = New System.Windows.Forms.Padding(0)
        Label193.Name = "Label193"
        Label193.Size = New System.Drawing.Size(37, 12)
        Label193.TabIndex = 16334
        Label193.Text = "Label1"
        Label193.Visible = False
        '
        'Label192
        '
        Label192.AutoSize = True
        Label192.Location = New System.Drawing.Point(349, 335)
        Label192.Margin = New System.Windows.Forms.Padding(0)
        Label192.Name = "Label192"
        Label192.Size = New System.Drawing.Size(37, 12)
        Label192.TabIndex = 16333
        Label192.Text = "Label1"
        Label192.Visible = False
        '
        'Label191
        '
        Label191.AutoSize = True
        Label191.Location = New System.Drawing.Point(341, 327)
        Label191.Margin = New System.Windows.Forms.Padding(0)
        Label191.Name = "Label191"
        Label191.Size = New System.Drawing.Size(37, 12)
        Label191.TabIndex = 16332
        Label191.Text = "Label1"
        Label191.Visible = False
        '
        'Label190
        '
        Label190.AutoSize = True
        Label190.Location = New System.Drawing.Point(333, 319)
        Label190.Margin = New System.Windows.Forms.Padding(0)
        Label190.Name = "Label190"
        Label190.Size = New System.Drawing.Size(37, 12)
        Label190.TabIndex = 16331
        Label190.Text = "Label1"
        Label190.Visible = False
        '
        'Label189
        '
        Label189.AutoSize = True
        Label189.Location = New System.Drawing.Point(325, 311)
        Label189.Margin = New System.Windows.Forms.Padding(0)
        Label189.Name = "Label189"
        Label189.Size = New System.Drawing.Size(37, 12)
        Label189.TabIndex = 16330
        Label189.Text = "Label1"
        Label189.Visible = False
        '
        'Label188
        '
        Label188.AutoSize = True
        Label188.Location = New System.Drawing.Point(317, 303)
        Label188.Margin = New System.Windows.Forms.Padding(0)
        Label188.Name = "Label188"
        Label188.Size = New System.Drawing.Size(37, 12)
        Label188.TabIndex = 16329
        Label188.Text = "Label1"
        Label188.Visible = False
        '
        'Label187
        '
        Label187.AutoSize = True
        Label187.Location = New System.Drawing.Point(309, 295)
        Label187.Margin = New System.Windows.Forms.Padding(0)
        Label187.Name = "Label187"
        Label187.Size = New System.Drawing.Size(37, 12)
        Label187.TabIndex = 16328
        Label187.Text = "Label1"
        Label187.Visible = False
        '
        'Label186
        '
        Label186.AutoSize = True
        Label186.Location = New System.Drawing.Point(301, 287)
        Label186.Margin = New System.Windows.Forms.Padding(0)
        Label186.Name = "Label186"
        Label186.Size = New System.Drawing.Size(37, 12)
        Label186.TabIndex = 16327
        Label186.Text = "Label1"
        Label186.Visible = False
        '
        'Label185
        '
        Label185.AutoSize = True
        Label185.Location = New System.Drawing.Point(293, 279)
        Label185.Margin = New System.Windows.Forms.Padding(0)
        Label185.Name = "Label185"
        Label185.Size = New System.Drawing.Size(37, 12)
        Label185.TabIndex = 16326
        Label185.Text = "Label1"
        Label185.Visible = False
        '
        'Label184
        '
        Label184.AutoSize = True
        Label184.Location = New System.Drawing.Point(285, 271)
        Label184.Margin = New System.Windows.Forms.Padding(0)
        Label184.Name = "Label184"
        Label184.Size = New System.Drawing.Size(37, 12)
        Label184.TabIndex = 16325
        Label184.Text = "Label1"
        Label184.Visible = False
        '
        'Label183
        '
        Label183.AutoSize = True
        Label183.Location = New System.Drawing.Point(277, 263)
        Label183.Margin = New System.Windows.Forms.Padding(0)
        Label183.Name = "Label183"
        Label183.Size = New System.Drawing.Size(37, 12)
        Label183.TabIndex = 16324
        Label183.Text = "Label1"
        Label183.Visible = False
        '
        'Label182
        '
        Label182.AutoSize = True
        Label182.Location = New System.Drawing.Point(269, 255)
        Label182.Margin = New System.Windows.Forms.Padding(0)
        Label182.Name = "Label182"
        Label182.Size = New System.Drawing.Size(37, 12)
        Label182.TabIndex = 16323
        Label182.Text = "Label1"
        Label182.Visible = False
        '
        'Label181
        '
        Label181.AutoSize = True
        Label181.Location = New System.Drawing.Point(261, 247)
        Label181.Margin = New System.Windows.Forms.Padding(0)
        Label181.Name = "Label181"
        Label181.Size = New System.Drawing.Size(37, 12)
        Label181.TabIndex = 16322
        Label181.Text = "Label1"
        Label181.Visible = False
        '
        'Label180
        '
        Label180.AutoSize = True
        Label180.Location = New System.Drawing.Point(253, 239)
        Label180.Margin = New System.Windows.Forms.Padding(0)
        Label180.Name = "Label180"
        Label180.Size = New System.Drawing.Size(37, 12)
        Label180.TabIndex = 16321
        Label180.Text = "Label1"
        Label180.Visible = False
        '
        'Label179
        '
        Label179.AutoSize = True
        Label179.Location = New System.Drawing.Point(245, 231)
        Label179.Margin = New System.Windows.Forms.Padding(0)
        Label179.Name = "Label179"
        Label179.Size = New System.Drawing.Size(37, 12)
        Label179.TabIndex = 16320
        Label179.Text = "Label1"
        Label179.Visible = False
        '
        'Label178
        '
        Label178.AutoSize = True
        Label178.Location = New System.Drawing.Point(237, 223)
        Label178.Margin = New System.Windows.Forms.Padding(0)
        Label178.Name = "Label178"
        Label178.Size = New System.Drawing.Size(37, 12)
        Label178.TabIndex = 16319
        Label178.Text = "Label1"
        Label178.Visible = False
        '
        'Label177
        '
        Label177.AutoSize = True
        Label177.Location = New System.Drawing.Point(229, 215)
        Label177.Margin = New System.Windows.Forms.Padding(0)
        Label177.Name = "Label177"
        Label177.Size = New System.Drawing.Size(37, 12)
        Label177.TabIndex = 16318
        Label177.Text = "Label1"
        Label177.Visible = False
        '
        'Label176
        '
        Label176.AutoSize = True
        Label176.Location = New System.Drawing.Point(221, 207)
        Label176.Margin = New System.Windows.Forms.Padding(0)
        Label176.Name = "Label176"
        Label176.Size = New System.Drawing.Size(37, 12)
        Label176.TabIndex = 16317
        Label176.Text = "Label1"
        Label176.Visible = False
        '
        'Label175
        '
        Label175.AutoSize = True
        Label175.Location = New System.Drawing.Point(213, 199)
        Label175.Margin = New System.Windows.Forms.Padding(0)
        Label175.Name = "Label175"
        Label175.Size = New System.Drawing.Size(37, 12)
        Label175.TabIndex = 16316
        Label175.Text = "Label1"
        Label175.Visible = False
        '
        'Label174
        '
        Label174.AutoSize = True
        Label174.Location = New System.Drawing.Point(205, 191)
        Label174.Margin = New System.Windows.Forms.Padding(0)
        Label174.Name = "Label174"
        Label174.Size = New System.Drawing.Size(37, 12)
        Label174.TabIndex = 16315
        Label174.Text = "Label1"
        Label174.Visible = False
        '
        'Label173
        '
        Label173.AutoSize = True
        Label173.Location = New System.Drawing.Point(197, 183)
        Label173.Margin = New System.Windows.Forms.Padding(0)
        Label173.Name = "Label173"
        Label173.Size = New System.Drawing.Size(37, 12)
        Label173.TabIndex = 16314
        Label173.Text = "Label1"
        Label173.Visible = False
        '
        'Label172
        '
        Label172.AutoSize = True
        Label172.Location = New System.Drawing.Point(189, 175)
        Label172.Margin = New System.Windows.Forms.Padding(0)
        Label172.Name = "Label172"
        Label172.Size = New System.Drawing.Size(37, 12)
        Label172.TabIndex = 16313
        Label172.Text = "Label1"
        Label172.Visible = False
        '
        'Label171
        '
        Label171.AutoSize = True
        Label171.Location = New System.Drawing.Point(181, 167)
        Label171.Margin = New System.Windows.Forms.Padding(0)
        Label171.Name = "Label171"
        Label171.Size = New System.Drawing.Size(37, 12)
        Label171.TabIndex = 16312
        Label171.Text = "Label1"
        Label171.Visible = False
        '
        'Label170
        '
        Label170.AutoSize = True
        Label170.Location = New System.Drawing.Point(173, 159)
        Label170.Margin = New System.Windows.Forms.Padding(0)
        Label170.Name = "Label170"
        Label170.Size = New System.Drawing.Size(37, 12)
        Label170.TabIndex = 16311
        Label170.Text = "Label1"
        Label170.Visible = False
        '
        'Label169
        '
        Label169.AutoSize = True
        Label169.Location = New System.Drawing.Point(165, 151)
        Label169.Margin = New System.Windows.Forms.Padding(0)
        Label169.Name = "Label169"
        Label169.Size = New System.Drawing.Size(37, 12)
        Label169.TabIndex = 16310
        Label169.Text = "Label1"
        Label169.Visible = False
        '
        'Label168
        '
        Label168.AutoSize = True
        Label168.Location = New System.Drawing.Point(157, 143)
        Label168.Margin = New System.Windows.Forms.Padding(0)
        Label168.Name = "Label168"
        Label168.Size = New System.Drawing.Size(37, 12)
        Label168.TabIndex = 16309
        Label168.Text = "Label1"
        Label168.Visible = False
        '
        'Label167
        '
        Label167.AutoSize = True
        Label167.Location = New System.Drawing.Point(149, 135)
        Label167.Margin = New System.Windows.Forms.Padding(0)
        Label167.Name = "Label167"
        Label167.Size = New System.Drawing.Size(37, 12)
        Label167.TabIndex = 16308
        Label167.Text = "Label1"
        Label167.Visible = False
        '
        'Label166
        '
        Label166.AutoSize = True
        Label166.Location = New System.Drawing.Point(141, 127)
        Label166.Margin = New System.Windows.Forms.Padding(0)
        Label166.Name = "Label166"
        Label166.Size = New System.Drawing.Size(37, 12)
        Label166.TabIndex = 16307
        Label166.Text = "Label1"
        Label166.Visible = False
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Location = New System.Drawing.Point(133, 119)
        Label165.Margin = New System.Windows.Forms.Padding(0)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(37, 12)
        Label165.TabIndex = 16306
        Label165.Text = "Label1"
        Label165.Visible = False
        '
        'Label164
        '
        Label164.AutoSize = True
        Label164.Location = New System.Drawing.Point(125, 111)
        Label164.Margin = New System.Windows.Forms.Padding(0)
        Label164.Name = "Label164"
        Label164.Size = New System.Drawing.Size(37, 12)
        Label164.TabIndex = 16305
        Label164.Text = "Label1"
        Label164.Visible = False
        '
        'Label163
        '
        Label163.AutoSize = True
        Label163.Location = New System.Drawing.Point(117, 103)
        Label163.Margin = New System.Windows.Forms.Padding(0)
        Label163.Name = "Label163"
        Label163.Size = New System.Drawing.Size(37, 12)
        Label163.TabIndex = 16304
        Label163.Text = "Label1"
        Label163.Visible = False
        '
        'Label162
        '
        Label162.AutoSize = True
        Label162.Location = New System.Drawing.Point(109, 95)
        Label162.Margin = New System.Windows.Forms.Padding(0)
        Label162.Name = "Label162"
        Label162.Size = New System.Drawing.Size(37, 12)
        Label162.TabIndex = 16303
        Label162.Text = "Label1"
        Label162.Visible = False
        '
        'Label161
        '
        Label161.AutoSize = True
        Label161.Location = New System.Drawing.Point(101, 87)
        Label161.Margin = New System.Windows.Forms.Padding(0)
        Label161.Name = "Label161"
        Label161.Size = New System.Drawing.Size(37, 12)
        Label161.TabIndex = 16302
        Label161.Text = "Label1"
        Label161.Visible = False
        '
        'Label160
        '
        Label160.AutoSize = True
        Label160.Location = New System.Drawing.Point(93, 79)
        Label160.Margin = New System.Windows.Forms.Padding(0)
        Label160.Name = "Label160"
        Label160.Size = New System.Drawing.Size(37, 12)
        Label160.TabIndex = 16301
        Label160.Text = "Label1"
        Label160.Visible = False
        '
        'Label159
        '
        Label159.AutoSize = True
        Label159.Location = New System.Drawing.Point(85, 71)
        Label159.Margin = New System.Windows.Forms.Padding(0)
        Label159.Name = "Label159"
        Label159.Size = New System.Drawing.Size(37, 12)
        Label159.TabIndex = 16300
        Label159.Text = "Label1"
        Label159.Visible = False
        '
        'Label158
        '
        Label158.AutoSize = True
        Label158.Location = New System.Drawing.Point(77, 63)
        Label158.Margin = New System.Windows.Forms.Padding(0)
        Label158.Name = "Label158"
        Label158.Size = New System.Drawing.Size(37, 12)
        Label158.TabIndex = 16299
        Label158.Text = "Label1"
        Label158.Visible = False
        '
        'Label157
        '
        Label157.AutoSize = True
        Label157.Location = New System.Drawing.Point(69, 55)
        Label157.Margin = New System.Windows.Forms.Padding(0)
        Label157.Name = "Label157"
        Label157.Size = New System.Drawing.Size(37, 12)
        Label157.TabIndex = 16298
        Label157.Text = "Label1"
        Label157.Visible = False
        '
        'Label156
        '
        Label156.AutoSize = True
        Label156.Location = New System.Drawing.Point(61, 47)
        Label156.Margin = New System.Windows.Forms.Padding(0)
        Label156.Name = "Label156"
        Label156.Size = New System.Drawing.Size(37, 12)
        Label156.TabIndex = 16297
        Label156.Text = "Label1"
        Label156.Visible = False
        '
        'Label155
        '
        Label155.AutoSize = True
        Label155.Location = New System.Drawing.Point(53, 39)
        Label155.Margin = New System.Windows.Forms.Padding(0)
        Label155.Name = "Label155"
        Label155.Size = New System.Drawing.Size(37, 12)
        Label155.TabIndex = 16296
        Label155.Text = "Label1"
        Label155.Visible = False
        '
        'Label154
        '
        Label154.AutoSize = True
        Label154.Location = New System.Drawing.Point(45, 31)
        Label154.Margin = New System.Windows.Forms.Padding(0)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(37, 12)
        Label154.TabIndex = 16295
        Label154.Text = "Label1"
        Label154.Visible = False
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Location = New System.Drawing.Point(37, 23)
        Label153.Margin = New System.Windows.Forms.Padding(0)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(37, 12)
        Label153.TabIndex = 16294
        Label153.Text = "Label1"
        Label153.Visible = False
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Location = New System.Drawing.Point(29, 15)
        Label152.Margin = New System.Windows.Forms.Padding(0)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(37, 12)
        Label152.TabIndex = 16293
        Label152.Text = "Label1"
        Label152.Visible = False
        '
        'Label151
        '
        Label151.AutoSize = True
        Label151.Location = New System.Drawing.Point(21, 7)
        Label151.Margin = New System.Windows.Forms.Padding(0)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(37, 12)
        Label151.TabIndex = 16292
        Label151.Text = "Label1"
        Label151.Visible = False
        '
        'Label149
        '
        Label149.AutoSize = True
        Label149.Location = New System.Drawing.Point(5, -9)
        Label149.Margin = New System.Windows.Forms.Padding(0)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(37, 12)
        Label149.TabIndex = 16290
        Label149.Text = "Label1"
        Label149.Visible = False
        '
        'Label148
        '
        Label148.AutoSize = True
        Label148.Location = New System.Drawing.Point(-3, -17)
        Label148.Margin = New System.Windows.Forms.Padding(0)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(37, 12)
        Label148.TabIndex = 16289
        Label148.Text = "Label1"
        Label148.Visible = False
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Location = New System.Drawing.Point(-11, -25)
        Label147.Margin = New System.Windows.Forms.Padding(0)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(37, 12)
        Label147.TabIndex = 16288
        Label147.Text = "Label1"
        Label147.Visible = False
        '
        'Label146
        '
        Label146.AutoSize = True
        Label146.Location = New System.Drawing.Point(711, 695)
        Label146.Margin = New System.Windows.Forms.Padding(0)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(37, 12)
        Label146.TabIndex = 16287
        Label146.Text = "Label1"
        Label146.Visible = False
        '
        'Label150
        '
        Label150.AutoSize = True
        Label150.Location = New System.Drawing.Point(13, -1)
        Label150.Margin = New System.Windows.Forms.Padding(0)
        Label150.Name = "Label150"
        Label150.Size = New System.Drawing.Size(37, 12)
        Label150.TabIndex = 16291
        Label150.Text = "Label1"
        Label150.Visible = False
        '
        'Label145
        '
        Label145.AutoSize = True
        Label145.Location = New System.Drawing.Point(703, 687)
        Label145.Margin = New System.Windows.Forms.Padding(0)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(37, 12)
        Label145.TabIndex = 16286
        Label145.Text = "Label1"
        Label145.Visible = False
        '
        'Label144
        '
        Label144.AutoSize = True
        Label144.Location = New System.Drawing.Point(695, 679)
        Label144.Margin = New System.Windows.Forms.Padding(0)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(37, 12)
        Label144.TabIndex = 16285
        Label144.Text = "Label1"
        Label144.Visible = False
        '
        'Label143
        '
        Label143.AutoSize = True
        Label143.Location = New System.Drawing.Point(687, 671)
    End Sub
End Class
