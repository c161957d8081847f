Partial Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.Label480.Visible = False
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(-16, -9)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(41, 12)
        Me.Label479.TabIndex = 15523
        Me.Label479.Text = "Label1"
        Me.Label479.Visible = False
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(-16, -9)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(41, 12)
        Me.Label478.TabIndex = 15522
        Me.Label478.Text = "Label1"
        Me.Label478.Visible = False
        '
        'CmdAray2
        '
        Me.CmdAray2.Location = New System.Drawing.Point(352, 359)
        Me.CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray2.Name = "CmdAray2"
        Me.CmdAray2.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray2.TabIndex = 15783
        Me.CmdAray2.TabStop = False
        Me.CmdAray2.Text = "Button1"
        Me.CmdAray2.UseVisualStyleBackColor = True
        Me.CmdAray2.Visible = False
        '
        'CmdAray1
        '
        Me.CmdAray1.Location = New System.Drawing.Point(344, 351)
        Me.CmdAray1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray1.Name = "CmdAray1"
        Me.CmdAray1.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray1.TabIndex = 15782
        Me.CmdAray1.TabStop = False
        Me.CmdAray1.Text = "Button1"
        Me.CmdAray1.UseVisualStyleBackColor = True
        Me.CmdAray1.Visible = False
        '
        'CmdAray0
        '
        Me.CmdAray0.Location = New System.Drawing.Point(211, 376)
        Me.CmdAray0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray0.Name = "CmdAray0"
        Me.CmdAray0.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray0.TabIndex = 15781
        Me.CmdAray0.TabStop = False
        Me.CmdAray0.Text = "CmdAray0"
        Me.CmdAray0.UseVisualStyleBackColor = True
        Me.CmdAray0.Visible = False
        '
        'CmdEsc
        '
        Me.CmdEsc.Location = New System.Drawing.Point(393, 318)
        Me.CmdEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdEsc.Name = "CmdEsc"
        Me.CmdEsc.Size = New System.Drawing.Size(54, 25)
        Me.CmdEsc.TabIndex = 15780
        Me.CmdEsc.Text = "CmdEsc"
        Me.CmdEsc.UseVisualStyleBackColor = True
        Me.CmdEsc.Visible = False
        '
        'FrameRmk
        '
        Me.FrameRmk.Controls.Add(Me.OptRmk1)
        Me.FrameRmk.Controls.Add(Me.OptRmk0)
        Me.FrameRmk.Location = New System.Drawing.Point(336, 620)
        Me.FrameRmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Name = "FrameRmk"
        Me.FrameRmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Size = New System.Drawing.Size(90, 54)
        Me.FrameRmk.TabIndex = 15779
        Me.FrameRmk.TabStop = False
        Me.FrameRmk.Text = "FrameRmk"
        Me.FrameRmk.Visible = False
        '
        'OptRmk1
        '
        Me.OptRmk1.AutoSize = True
        Me.OptRmk1.Location = New System.Drawing.Point(-4, 33)
        Me.OptRmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk1.Name = "OptRmk1"
        Me.OptRmk1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptRmk0.Size = New System.Drawing.Size(65, 16)
        Me.OptRmk0.TabIndex = 0
        Me.OptRmk0.TabStop = True
        Me.OptRmk0.Text = "OptRmk0"
        Me.OptRmk0.UseVisualStyleBackColor = True
        Me.OptRmk0.Visible = False
        '
        'Text8110
        '
        Me.Text8110.Location = New System.Drawing.Point(616, 621)
        Me.Text8110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8110.Name = "Text8110"
        Me.Text8110.Size = New System.Drawing.Size(58, 22)
        Me.Text8110.TabIndex = 15778
        Me.Text8110.Text = "TextBox1"
        Me.Text8110.Visible = False
        '
        'Text8109
        '
        Me.Text8109.Location = New System.Drawing.Point(608, 613)
        Me.Text8109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8109.Name = "Text8109"
        Me.Text8109.Size = New System.Drawing.Size(58, 22)
        Me.Text8109.TabIndex = 15777
        Me.Text8109.Text = "TextBox1"
        Me.Text8109.Visible = False
        '
        'Text8108
        '
        Me.Text8108.Location = New System.Drawing.Point(600, 605)
        Me.Text8108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8108.Name = "Text8108"
        Me.Text8108.Size = New System.Drawing.Size(58, 22)
        Me.Text8108.TabIndex = 15776
        Me.Text8108.Text = "TextBox1"
        Me.Text8108.Visible = False
        '
        'Text8107
        '
        Me.Text8107.Location = New System.Drawing.Point(592, 597)
        Me.Text8107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8107.Name = "Text8107"
        Me.Text8107.Size = New System.Drawing.Size(58, 22)
        Me.Text8107.TabIndex = 15775
        Me.Text8107.Text = "TextBox1"
        Me.Text8107.Visible = False
        '
        'Text106
        '
        Me.Text106.Location = New System.Drawing.Point(584, 589)
        Me.Text106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text106.Name = "Text106"
        Me.Text106.Size = New System.Drawing.Size(58, 22)
        Me.Text106.TabIndex = 15774
        Me.Text106.Text = "TextBox1"
        Me.Text106.Visible = False
        '
        'Text105
        '
        Me.Text105.Location = New System.Drawing.Point(576, 581)
        Me.Text105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text105.Name = "Text105"
        Me.Text105.Size = New System.Drawing.Size(58, 22)
        Me.Text105.TabIndex = 15773
        Me.Text105.Text = "TextBox1"
        Me.Text105.Visible = False
        '
        'Text8104
        '
        Me.Text8104.Location = New System.Drawing.Point(568, 573)
        Me.Text8104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8104.Name = "Text8104"
        Me.Text8104.Size = New System.Drawing.Size(58, 22)
        Me.Text8104.TabIndex = 15772
        Me.Text8104.Text = "TextBox1"
        Me.Text8104.Visible = False
        '
        'Text8103
        '
        Me.Text8103.Location = New System.Drawing.Point(560, 565)
        Me.Text8103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8103.Name = "Text8103"
        Me.Text8103.Size = New System.Drawing.Size(58, 22)
        Me.Text8103.TabIndex = 15771
        Me.Text8103.Text = "TextBox1"
        Me.Text8103.Visible = False
        '
        'Text8102
        '
        Me.Text8102.Location = New System.Drawing.Point(552, 557)
        Me.Text8102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8102.Name = "Text8102"
        Me.Text8102.Size = New System.Drawing.Size(58, 22)
        Me.Text8102.TabIndex = 15770
        Me.Text8102.Text = "TextBox1"
        Me.Text8102.Visible = False
        '
        'Text8100
        '
        Me.Text8100.Location = New System.Drawing.Point(536, 541)
        Me.Text8100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8100.Name = "Text8100"
        Me.Text8100.Size = New System.Drawing.Size(58, 22)
        Me.Text8100.TabIndex = 15768
        Me.Text8100.Text = "TextBox1"
        Me.Text8100.Visible = False
        '
        'Text899
        '
        Me.Text899.Location = New System.Drawing.Point(528, 533)
        Me.Text899.Margin = New System.Windows.Forms.Padding(0)
        Me.Text899.Name = "Text899"
        Me.Text899.Size = New System.Drawing.Size(58, 22)
        Me.Text899.TabIndex = 15767
        Me.Text899.Text = "TextBox1"
        Me.Text899.Visible = False
        '
        'Text897
        '
        Me.Text897.Location = New System.Drawing.Point(512, 517)
        Me.Text897.Margin = New System.Windows.Forms.Padding(0)
        Me.Text897.Name = "Text897"
        Me.Text897.Size = New System.Drawing.Size(58, 22)
        Me.Text897.TabIndex = 15765
        Me.Text897.Text = "TextBox1"
        Me.Text897.Visible = False
        '
        'Text896
        '
        Me.Text896.Location = New System.Drawing.Point(504, 509)
        Me.Text896.Margin = New System.Windows.Forms.Padding(0)
        Me.Text896.Name = "Text896"
        Me.Text896.Size = New System.Drawing.Size(58, 22)
        Me.Text896.TabIndex = 15764
        Me.Text896.Text = "TextBox1"
        Me.Text896.Visible = False
        '
        'Text8101
        '
        Me.Text8101.Location = New System.Drawing.Point(544, 549)
        Me.Text8101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8101.Name = "Text8101"
        Me.Text8101.Size = New System.Drawing.Size(58, 22)
        Me.Text8101.TabIndex = 15769
        Me.Text8101.Text = "TextBox1"
        Me.Text8101.Visible = False
        '
        'Text898
        '
        Me.Text898.Location = New System.Drawing.Point(520, 525)
        Me.Text898.Margin = New System.Windows.Forms.Padding(0)
        Me.Text898.Name = "Text898"
        Me.Text898.Size = New System.Drawing.Size(58, 22)
        Me.Text898.TabIndex = 15766
        Me.Text898.Text = "TextBox1"
        Me.Text898.Visible = False
        '
        'Text895
        '
        Me.Text895.Location = New System.Drawing.Point(496, 501)
        Me.Text895.Margin = New System.Windows.Forms.Padding(0)
        Me.Text895.Name = "Text895"
        Me.Text895.Size = New System.Drawing.Size(58, 22)
        Me.Text895.TabIndex = 15763
        Me.Text895.Text = "TextBox1"
        Me.Text895.Visible = False
        '
        'Text894
        '
        Me.Text894.Location = New System.Drawing.Point(488, 493)
        Me.Text894.Margin = New System.Windows.Forms.Padding(0)
        Me.Text894.Name = "Text894"
        Me.Text894.Size = New System.Drawing.Size(58, 22)
        Me.Text894.TabIndex = 15762
        Me.Text894.Text = "TextBox1"
        Me.Text894.Visible = False
        '
        'Text893
        '
        Me.Text893.Location = New System.Drawing.Point(480, 485)
        Me.Text893.Margin = New System.Windows.Forms.Padding(0)
        Me.Text893.Name = "Text893"
        Me.Text893.Size = New System.Drawing.Size(58, 22)
        Me.Text893.TabIndex = 15761
        Me.Text893.Text = "TextBox1"
        Me.Text893.Visible = False
        '
        'Text892
        '
        Me.Text892.Location = New System.Drawing.Point(472, 477)
        Me.Text892.Margin = New System.Windows.Forms.Padding(0)
        Me.Text892.Name = "Text892"
        Me.Text892.Size = New System.Drawing.Size(58, 22)
        Me.Text892.TabIndex = 15760
        Me.Text892.Text = "TextBox1"
        Me.Text892.Visible = False
        '
        'Text891
        '
        Me.Text891.Location = New System.Drawing.Point(464, 469)
        Me.Text891.Margin = New System.Windows.Forms.Padding(0)
        Me.Text891.Name = "Text891"
        Me.Text891.Size = New System.Drawing.Size(58, 22)
        Me.Text891.TabIndex = 15759
        Me.Text891.Text = "TextBox1"
        Me.Text891.Visible = False
        '
        'Text890
        '
        Me.Text890.Location = New System.Drawing.Point(456, 461)
        Me.Text890.Margin = New System.Windows.Forms.Padding(0)
        Me.Text890.Name = "Text890"
        Me.Text890.Size = New System.Drawing.Size(58, 22)
        Me.Text890.TabIndex = 15758
        Me.Text890.Text = "TextBox1"
        Me.Text890.Visible = False
        '
        'Text889
        '
        Me.Text889.Location = New System.Drawing.Point(448, 453)
        Me.Text889.Margin = New System.Windows.Forms.Padding(0)
        Me.Text889.Name = "Text889"
        Me.Text889.Size = New System.Drawing.Size(58, 22)
        Me.Text889.TabIndex = 15757
        Me.Text889.Text = "TextBox1"
        Me.Text889.Visible = False
        '
        'Text887
        '
        Me.Text887.Location = New System.Drawing.Point(432, 437)
        Me.Text887.Margin = New System.Windows.Forms.Padding(0)
        Me.Text887.Name = "Text887"
        Me.Text887.Size = New System.Drawing.Size(58, 22)
        Me.Text887.TabIndex = 15755
        Me.Text887.Text = "TextBox1"
        Me.Text887.Visible = False
        '
        'Text886
        '
        Me.Text886.Location = New System.Drawing.Point(424, 429)
        Me.Text886.Margin = New System.Windows.Forms.Padding(0)
        Me.Text886.Name = "Text886"
        Me.Text886.Size = New System.Drawing.Size(58, 22)
        Me.Text886.TabIndex = 15754
        Me.Text886.Text = "TextBox1"
        Me.Text886.Visible = False
        '
        'Text884
        '
        Me.Text884.Location = New System.Drawing.Point(416, 421)
        Me.Text884.Margin = New System.Windows.Forms.Padding(0)
        Me.Text884.Name = "Text884"
        Me.Text884.Size = New System.Drawing.Size(58, 22)
        Me.Text884.TabIndex = 15753
        Me.Text884.Text = "TextBox1"
        Me.Text884.Visible = False
        '
        'Text885
        '
        Me.Text885.Location = New System.Drawing.Point(408, 413)
        Me.Text885.Margin = New System.Windows.Forms.Padding(0)
        Me.Text885.Name = "Text885"
        Me.Text885.Size = New System.Drawing.Size(58, 22)
        Me.Text885.TabIndex = 15752
        Me.Text885.Text = "TextBox1"
        Me.Text885.Visible = False
        '
        'Text883
        '
        Me.Text883.Location = New System.Drawing.Point(400, 405)
        Me.Text883.Margin = New System.Windows.Forms.Padding(0)
        Me.Text883.Name = "Text883"
        Me.Text883.Size = New System.Drawing.Size(58, 22)
        Me.Text883.TabIndex = 15751
        Me.Text883.Text = "TextBox1"
        Me.Text883.Visible = False
        '
        'Text888
        '
        Me.Text888.Location = New System.Drawing.Point(440, 445)
        Me.Text888.Margin = New System.Windows.Forms.Padding(0)
        Me.Text888.Name = "Text888"
        Me.Text888.Size = New System.Drawing.Size(58, 22)
        Me.Text888.TabIndex = 15756
        Me.Text888.Text = "TextBox1"
        Me.Text888.Visible = False
        '
        'Text882
        '
        Me.Text882.Location = New System.Drawing.Point(392, 397)
        Me.Text882.Margin = New System.Windows.Forms.Padding(0)
        Me.Text882.Name = "Text882"
        Me.Text882.Size = New System.Drawing.Size(58, 22)
        Me.Text882.TabIndex = 15750
        Me.Text882.Text = "TextBox1"
        Me.Text882.Visible = False
        '
        'Text881
        '
        Me.Text881.Location = New System.Drawing.Point(384, 389)
        Me.Text881.Margin = New System.Windows.Forms.Padding(0)
        Me.Text881.Name = "Text881"
        Me.Text881.Size = New System.Drawing.Size(58, 22)
        Me.Text881.TabIndex = 15749
        Me.Text881.Text = "TextBox1"
        Me.Text881.Visible = False
        '
        'Text880
        '
        Me.Text880.Location = New System.Drawing.Point(376, 381)
        Me.Text880.Margin = New System.Windows.Forms.Padding(0)
        Me.Text880.Name = "Text880"
        Me.Text880.Size = New System.Drawing.Size(58, 22)
        Me.Text880.TabIndex = 15748
        Me.Text880.Text = "TextBox1"
        Me.Text880.Visible = False
        '
        'Text879
        '
        Me.Text879.Location = New System.Drawing.Point(368, 373)
        Me.Text879.Margin = New System.Windows.Forms.Padding(0)
        Me.Text879.Name = "Text879"
        Me.Text879.Size = New System.Drawing.Size(58, 22)
        Me.Text879.TabIndex = 15747
        Me.Text879.Text = "TextBox1"
        Me.Text879.Visible = False
        '
        'Text878
        '
        Me.Text878.Location = New System.Drawing.Point(360, 365)
        Me.Text878.Margin = New System.Windows.Forms.Padding(0)
        Me.Text878.Name = "Text878"
        Me.Text878.Size = New System.Drawing.Size(58, 22)
        Me.Text878.TabIndex = 15746
        Me.Text878.Text = "TextBox1"
        Me.Text878.Visible = False
        '
        'Text877
        '
        Me.Text877.Location = New System.Drawing.Point(352, 357)
        Me.Text877.Margin = New System.Windows.Forms.Padding(0)
        Me.Text877.Name = "Text877"
        Me.Text877.Size = New System.Drawing.Size(58, 22)
        Me.Text877.TabIndex = 15745
        Me.Text877.Text = "TextBox1"
        Me.Text877.Visible = False
        '
        'Text876
        '
        Me.Text876.Location = New System.Drawing.Point(344, 349)
        Me.Text876.Margin = New System.Windows.Forms.Padding(0)
        Me.Text876.Name = "Text876"
        Me.Text876.Size = New System.Drawing.Size(58, 22)
        Me.Text876.TabIndex = 15744
        Me.Text876.Text = "TextBox1"
        Me.Text876.Visible = False
        '
        'Text875
        '
        Me.Text875.Location = New System.Drawing.Point(336, 341)
        Me.Text875.Margin = New System.Windows.Forms.Padding(0)
        Me.Text875.Name = "Text875"
        Me.Text875.Size = New System.Drawing.Size(58, 22)
        Me.Text875.TabIndex = 15743
        Me.Text875.Text = "TextBox1"
        Me.Text875.Visible = False
        '
        'Text874
        '
        Me.Text874.Location = New System.Drawing.Point(328, 333)
        Me.Text874.Margin = New System.Windows.Forms.Padding(0)
        Me.Text874.Name = "Text874"
        Me.Text874.Size = New System.Drawing.Size(58, 22)
        Me.Text874.TabIndex = 15742
        Me.Text874.Text = "TextBox1"
        Me.Text874.Visible = False
        '
        'Text873
        '
        Me.Text873.Location = New System.Drawing.Point(320, 325)
        Me.Text873.Margin = New System.Windows.Forms.Padding(0)
        Me.Text873.Name = "Text873"
        Me.Text873.Size = New System.Drawing.Size(58, 22)
        Me.Text873.TabIndex = 15741
        Me.Text873.Text = "TextBox1"
        Me.Text873.Visible = False
        '
        'Text872
        '
        Me.Text872.Location = New System.Drawing.Point(312, 317)
        Me.Text872.Margin = New System.Windows.Forms.Padding(0)
        Me.Text872.Name = "Text872"
        Me.Text872.Size = New System.Drawing.Size(58, 22)
        Me.Text872.TabIndex = 15740
        Me.Text872.Text = "TextBox1"
        Me.Text872.Visible = False
        '
        'Text871
        '
        Me.Text871.Location = New System.Drawing.Point(304, 309)
        Me.Text871.Margin = New System.Windows.Forms.Padding(0)
        Me.Text871.Name = "Text871"
        Me.Text871.Size = New System.Drawing.Size(58, 22)
        Me.Text871.TabIndex = 15739
        Me.Text871.Text = "TextBox1"
        Me.Text871.Visible = False
        '
        'Text870
        '
        Me.Text870.Location = New System.Drawing.Point(296, 301)
        Me.Text870.Margin = New System.Windows.Forms.Padding(0)
        Me.Text870.Name = "Text870"
        Me.Text870.Size = New System.Drawing.Size(58, 22)
        Me.Text870.TabIndex = 15738
        Me.Text870.Text = "TextBox1"
        Me.Text870.Visible = False
        '
        'Text869
        '
        Me.Text869.Location = New System.Drawing.Point(288, 293)
        Me.Text869.Margin = New System.Windows.Forms.Padding(0)
        Me.Text869.Name = "Text869"
        Me.Text869.Size = New System.Drawing.Size(58, 22)
        Me.Text869.TabIndex = 15737
        Me.Text869.Text = "TextBox1"
        Me.Text869.Visible = False
        '
        'Text868
        '
        Me.Text868.Location = New System.Drawing.Point(280, 285)
        Me.Text868.Margin = New System.Windows.Forms.Padding(0)
        Me.Text868.Name = "Text868"
        Me.Text868.Size = New System.Drawing.Size(58, 22)
        Me.Text868.TabIndex = 15736
        Me.Text868.Text = "TextBox1"
        Me.Text868.Visible = False
        '
        'Text867
        '
        Me.Text867.Location = New System.Drawing.Point(272, 277)
        Me.Text867.Margin = New System.Windows.Forms.Padding(0)
        Me.Text867.Name = "Text867"
        Me.Text867.Size = New System.Drawing.Size(58, 22)
        Me.Text867.TabIndex = 15735
        Me.Text867.Text = "TextBox1"
        Me.Text867.Visible = False
        '
        'Text866
        '
        Me.Text866.Location = New System.Drawing.Point(264, 269)
        Me.Text866.Margin = New System.Windows.Forms.Padding(0)
        Me.Text866.Name = "Text866"
        Me.Text866.Size = New System.Drawing.Size(58, 22)
        Me.Text866.TabIndex = 15734
        Me.Text866.Text = "TextBox1"
        Me.Text866.Visible = False
        '
        'Text865
        '
        Me.Text865.Location = New System.Drawing.Point(256, 261)
        Me.Text865.Margin = New System.Windows.Forms.Padding(0)
        Me.Text865.Name = "Text865"
        Me.Text865.Size = New System.Drawing.Size(58, 22)
        Me.Text865.TabIndex = 15733
        Me.Text865.Text = "TextBox1"
        Me.Text865.Visible = False
        '
        'Text864
        '
        Me.Text864.Location = New System.Drawing.Point(248, 253)
        Me.Text864.Margin = New System.Windows.Forms.Padding(0)
        Me.Text864.Name = "Text864"
        Me.Text864.Size = New System.Drawing.Size(58, 22)
        Me.Text864.TabIndex = 15732
        Me.Text864.Text = "TextBox1"
        Me.Text864.Visible = False
        '
        'Text863
        '
        Me.Text863.Location = New System.Drawing.Point(240, 245)
        Me.Text863.Margin = New System.Windows.Forms.Padding(0)
        Me.Text863.Name = "Text863"
        Me.Text863.Size = New System.Drawing.Size(58, 22)
        Me.Text863.TabIndex = 15731
        Me.Text863.Text = "TextBox1"
        Me.Text863.Visible = False
        '
        'Text862
        '
        Me.Text862.Location = New System.Drawing.Point(232, 237)
        Me.Text862.Margin = New System.Windows.Forms.Padding(0)
        Me.Text862.Name = "Text862"
        Me.Text862.Size = New System.Drawing.Size(58, 22)
        Me.Text862.TabIndex = 15730
        Me.Text862.Text = "TextBox1"
        Me.Text862.Visible = False
        '
        'Text861
        '
        Me.Text861.Location = New System.Drawing.Point(224, 229)
        Me.Text861.Margin = New System.Windows.Forms.Padding(0)
        Me.Text861.Name = "Text861"
        Me.Text861.Size = New System.Drawing.Size(58, 22)
        Me.Text861.TabIndex = 15729
        Me.Text861.Text = "TextBox1"
        Me.Text861.Visible = False
        '
        'Text859
        '
        Me.Text859.Location = New System.Drawing.Point(208, 213)
        Me.Text859.Margin = New System.Windows.Forms.Padding(0)
        Me.Text859.Name = "Text859"
        Me.Text859.Size = New System.Drawing.Size(58, 22)
        Me.Text859.TabIndex = 15727
        Me.Text859.Text = "TextBox1"
        Me.Text859.Visible = False
        '
        'Text860
        '
        Me.Text860.Location = New System.Drawing.Point(216, 221)
        Me.Text860.Margin = New System.Windows.Forms.Padding(0)
        Me.Text860.Name = "Text860"
        Me.Text860.Size = New System.Drawing.Size(58, 22)
        Me.Text860.TabIndex = 15728
        Me.Text860.Text = "TextBox1"
        Me.Text860.Visible = False
        '
        'Text858
        '
        Me.Text858.Location = New System.Drawing.Point(200, 205)
        Me.Text858.Margin = New System.Windows.Forms.Padding(0)
        Me.Text858.Name = "Text858"
        Me.Text858.Size = New System.Drawing.Size(58, 22)
        Me.Text858.TabIndex = 15726
        Me.Text858.Text = "TextBox1"
        Me.Text858.Visible = False
        '
        'Text857
        '
        Me.Text857.Location = New System.Drawing.Point(192, 197)
        Me.Text857.Margin = New System.Windows.Forms.Padding(0)
        Me.Text857.Name = "Text857"
        Me.Text857.Size = New System.Drawing.Size(58, 22)
        Me.Text857.TabIndex = 15725
        Me.Text857.Text = "TextBox1"
        Me.Text857.Visible = False
        '
        'Text856
        '
        Me.Text856.Location = New System.Drawing.Point(184, 189)
        Me.Text856.Margin = New System.Windows.Forms.Padding(0)
        Me.Text856.Name = "Text856"
        Me.Text856.Size = New System.Drawing.Size(58, 22)
        Me.Text856.TabIndex = 15724
        Me.Text856.Text = "TextBox1"
        Me.Text856.Visible = False
        '
        'Text855
        '
        Me.Text855.Location = New System.Drawing.Point(176, 181)
        Me.Text855.Margin = New System.Windows.Forms.Padding(0)
        Me.Text855.Name = "Text855"
        Me.Text855.Size = New System.Drawing.Size(58, 22)
        Me.Text855.TabIndex = 15723
        Me.Text855.Text = "TextBox1"
        Me.Text855.Visible = False
        '
        'Text854
        '
        Me.Text854.Location = New System.Drawing.Point(168, 173)
        Me.Text854.Margin = New System.Windows.Forms.Padding(0)
        Me.Text854.Name = "Text854"
        Me.Text854.Size = New System.Drawing.Size(58, 22)
        Me.Text854.TabIndex = 15722
        Me.Text854.Text = "TextBox1"
        Me.Text854.Visible = False
        '
        'Text853
        '
        Me.Text853.Location = New System.Drawing.Point(160, 165)
        Me.Text853.Margin = New System.Windows.Forms.Padding(0)
        Me.Text853.Name = "Text853"
        Me.Text853.Size = New System.Drawing.Size(58, 22)
        Me.Text853.TabIndex = 15721
        Me.Text853.Text = "TextBox1"
        Me.Text853.Visible = False
        '
        'Text852
        '
        Me.Text852.Location = New System.Drawing.Point(152, 157)
        Me.Text852.Margin = New System.Windows.Forms.Padding(0)
        Me.Text852.Name = "Text852"
        Me.Text852.Size = New System.Drawing.Size(58, 22)
        Me.Text852.TabIndex = 15720
        Me.Text852.Text = "TextBox1"
        Me.Text852.Visible = False
        '
        'Text851
        '
        Me.Text851.Location = New System.Drawing.Point(144, 149)
        Me.Text851.Margin = New System.Windows.Forms.Padding(0)
        Me.Text851.Name = "Text851"
        Me.Text851.Size = New System.Drawing.Size(58, 22)
        Me.Text851.TabIndex = 15719
        Me.Text851.Text = "TextBox1"
        Me.Text851.Visible = False
        '
        'Text850
        '
        Me.Text850.Location = New System.Drawing.Point(136, 141)
        Me.Text850.Margin = New System.Windows.Forms.Padding(0)
        Me.Text850.Name = "Text850"
        Me.Text850.Size = New System.Drawing.Size(58, 22)
        Me.Text850.TabIndex = 15718
        Me.Text850.Text = "TextBox1"
        Me.Text850.Visible = False
        '
        'Text849
        '
        Me.Text849.Location = New System.Drawing.Point(128, 133)
        Me.Text849.Margin = New System.Windows.Forms.Padding(0)
        Me.Text849.Name = "Text849"
        Me.Text849.Size = New System.Drawing.Size(58, 22)
        Me.Text849.TabIndex = 15717
        Me.Text849.Text = "TextBox1"
        Me.Text849.Visible = False
        '
        'Text848
        '
        Me.Text848.Location = New System.Drawing.Point(120, 125)
        Me.Text848.Margin = New System.Windows.Forms.Padding(0)
        Me.Text848.Name = "Text848"
        Me.Text848.Size = New System.Drawing.Size(58, 22)
        Me.Text848.TabIndex = 15716
        Me.Text848.Text = "TextBox1"
        Me.Text848.Visible = False
        '
        'Text847
        '
        Me.Text847.Location = New System.Drawing.Point(112, 117)
        Me.Text847.Margin = New System.Windows.Forms.Padding(0)
        Me.Text847.Name = "Text847"
        Me.Text847.Size = New System.Drawing.Size(58, 22)
        Me.Text847.TabIndex = 15715
        Me.Text847.Text = "TextBox1"
        Me.Text847.Visible = False
        '
        'Text846
        '
        Me.Text846.Location = New System.Drawing.Point(104, 109)
        Me.Text846.Margin = New System.Windows.Forms.Padding(0)
        Me.Text846.Name = "Text846"
        Me.Text846.Size = New System.Drawing.Size(58, 22)
        Me.Text846.TabIndex = 15714
        Me.Text846.Text = "TextBox1"
        Me.Text846.Visible = False
        '
        'Text845
        '
        Me.Text845.Location = New System.Drawing.Point(96, 101)
        Me.Text845.Margin = New System.Windows.Forms.Padding(0)
        Me.Text845.Name = "Text845"
        Me.Text845.Size = New System.Drawing.Size(58, 22)
        Me.Text845.TabIndex = 15713
        Me.Text845.Text = "TextBox1"
        Me.Text845.Visible = False
        '
        'Text844
        '
        Me.Text844.Location = New System.Drawing.Point(88, 93)
        Me.Text844.Margin = New System.Windows.Forms.Padding(0)
        Me.Text844.Name = "Text844"
        Me.Text844.Size = New System.Drawing.Size(58, 22)
        Me.Text844.TabIndex = 15712
        Me.Text844.Text = "TextBox1"
        Me.Text844.Visible = False
        '
        'Text843
        '
        Me.Text843.Location = New System.Drawing.Point(80, 85)
        Me.Text843.Margin = New System.Windows.Forms.Padding(0)
        Me.Text843.Name = "Text843"
        Me.Text843.Size = New System.Drawing.Size(58, 22)
        Me.Text843.TabIndex = 15711
        Me.Text843.Text = "TextBox1"
        Me.Text843.Visible = False
        '
        'Text842
        '
        Me.Text842.Location = New System.Drawing.Point(72, 77)
        Me.Text842.Margin = New System.Windows.Forms.Padding(0)
        Me.Text842.Name = "Text842"
        Me.Text842.Size = New System.Drawing.Size(58, 22)
        Me.Text842.TabIndex = 15710
        Me.Text842.Text = "TextBox1"
        Me.Text842.Visible = False
        '
        'Text841
        '
        Me.Text841.Location = New System.Drawing.Point(64, 69)
        Me.Text841.Margin = New System.Windows.Forms.Padding(0)
        Me.Text841.Name = "Text841"
        Me.Text841.Size = New System.Drawing.Size(58, 22)
        Me.Text841.TabIndex = 15709
        Me.Text841.Text = "TextBox1"
        Me.Text841.Visible = False
        '
        'Text840
        '
        Me.Text840.Location = New System.Drawing.Point(56, 61)
        Me.Text840.Margin = New System.Windows.Forms.Padding(0)
        Me.Text840.Name = "Text840"
        Me.Text840.Size = New System.Drawing.Size(58, 22)
        Me.Text840.TabIndex = 15708
        Me.Text840.Text = "TextBox1"
        Me.Text840.Visible = False
        '
        'Text839
        '
        Me.Text839.Location = New System.Drawing.Point(48, 53)
        Me.Text839.Margin = New System.Windows.Forms.Padding(0)
        Me.Text839.Name = "Text839"
        Me.Text839.Size = New System.Drawing.Size(58, 22)
        Me.Text839.TabIndex = 15707
        Me.Text839.Text = "TextBox1"
        Me.Text839.Visible = False
        '
        'Text838
        '
        Me.Text838.Location = New System.Drawing.Point(40, 45)
        Me.Text838.Margin = New System.Windows.Forms.Padding(0)
        Me.Text838.Name = "Text838"
        Me.Text838.Size = New System.Drawing.Size(58, 22)
        Me.Text838.TabIndex = 15706
        Me.Text838.Text = "TextBox1"
        Me.Text838.Visible = False
        '
        'Text837
        '
        Me.Text837.Location = New System.Drawing.Point(32, 37)
        Me.Text837.Margin = New System.Windows.Forms.Padding(0)
        Me.Text837.Name = "Text837"
        Me.Text837.Size = New System.Drawing.Size(58, 22)
        Me.Text837.TabIndex = 15705
        Me.Text837.Text = "TextBox1"
        Me.Text837.Visible = False
        '
        'Text833
        '
        Me.Text833.Location = New System.Drawing.Point(0, 5)
        Me.Text833.Margin = New System.Windows.Forms.Padding(0)
        Me.Text833.Name = "Text833"
        Me.Text833.Size = New System.Drawing.Size(58, 22)
        Me.Text833.TabIndex = 15701
        Me.Text833.Text = "TextBox1"
        Me.Text833.Visible = False
        '
        'Text836
        '
        Me.Text836.Location = New System.Drawing.Point(24, 29)
        Me.Text836.Margin = New System.Windows.Forms.Padding(0)
        Me.Text836.Name = "Text836"
        Me.Text836.Size = New System.Drawing.Size(58, 22)
        Me.Text836.TabIndex = 15704
        Me.Text836.Text = "TextBox1"
        Me.Text836.Visible = False
        '
        'Text835
        '
        Me.Text835.Location = New System.Drawing.Point(16, 21)
        Me.Text835.Margin = New System.Windows.Forms.Padding(0)
        Me.Text835.Name = "Text835"
        Me.Text835.Size = New System.Drawing.Size(58, 22)
        Me.Text835.TabIndex = 15703
        Me.Text835.Text = "TextBox1"
        Me.Text835.Visible = False
        '
        'Text834
        '
        Me.Text834.Location = New System.Drawing.Point(8, 13)
        Me.Text834.Margin = New System.Windows.Forms.Padding(0)
        Me.Text834.Name = "Text834"
        Me.Text834.Size = New System.Drawing.Size(58, 22)
        Me.Text834.TabIndex = 15702
        Me.Text834.Text = "TextBox1"
        Me.Text834.Visible = False
        '
        'Text832
        '
        Me.Text832.Location = New System.Drawing.Point(-8, -3)
        Me.Text832.Margin = New System.Windows.Forms.Padding(0)
        Me.Text832.Name = "Text832"
        Me.Text832.Size = New System.Drawing.Size(58, 22)
        Me.Text832.TabIndex = 15700
        Me.Text832.Text = "TextBox1"
        Me.Text832.Visible = False
        '
        'Text831
        '
        Me.Text831.Location = New System.Drawing.Point(713, 720)
        Me.Text831.Margin = New System.Windows.Forms.Padding(0)
        Me.Text831.Name = "Text831"
        Me.Text831.Size = New System.Drawing.Size(58, 22)
        Me.Text831.TabIndex = 15699
        Me.Text831.Text = "TextBox1"
        Me.Text831.Visible = False
        '
        'Text830
        '
        Me.Text830.Location = New System.Drawing.Point(705, 712)
        Me.Text830.Margin = New System.Windows.Forms.Padding(0)
        Me.Text830.Name = "Text830"
        Me.Text830.Size = New System.Drawing.Size(58, 22)
        Me.Text830.TabIndex = 15698
        Me.Text830.Text = "TextBox1"
        Me.Text830.Visible = False
        '
        'Text829
        '
        Me.Text829.Location = New System.Drawing.Point(697, 704)
        Me.Text829.Margin = New System.Windows.Forms.Padding(0)
        Me.Text829.Name = "Text829"
        Me.Text829.Size = New System.Drawing.Size(58, 22)
        Me.Text829.TabIndex = 15697
        Me.Text829.Text = "TextBox1"
        Me.Text829.Visible = False
        '
        'Text828
        '
        Me.Text828.Location = New System.Drawing.Point(689, 696)
        Me.Text828.Margin = New System.Windows.Forms.Padding(0)
        Me.Text828.Name = "Text828"
        Me.Text828.Size = New System.Drawing.Size(58, 22)
        Me.Text828.TabIndex = 15696
        Me.Text828.Text = "TextBox1"
        Me.Text828.Visible = False
        '
        'Text827
        '
        Me.Text827.Location = New System.Drawing.Point(681, 688)
        Me.Text827.Margin = New System.Windows.Forms.Padding(0)
        Me.Text827.Name = "Text827"
        Me.Text827.Size = New System.Drawing.Size(58, 22)
        Me.Text827.TabIndex = 15695
        Me.Text827.Text = "TextBox1"
        Me.Text827.Visible = False
        '
        'Text826
        '
        Me.Text826.Location = New System.Drawing.Point(673, 680)
        Me.Text826.Margin = New System.Windows.Forms.Padding(0)
        Me.Text826.Name = "Text826"
        Me.Text826.Size = New System.Drawing.Size(58, 22)
        Me.Text826.TabIndex = 15694
        Me.Text826.Text = "TextBox1"
        Me.Text826.Visible = False
        '
        'Text825
        '
        Me.Text825.Location = New System.Drawing.Point(665, 672)
        Me.Text825.Margin = New System.Windows.Forms.Padding(0)
        Me.Text825.Name = "Text825"
        Me.Text825.Size = New System.Drawing.Size(58, 22)
        Me.Text825.TabIndex = 15693
        Me.Text825.Text = "TextBox1"
        Me.Text825.Visible = False
        '
        'Text824
        '
        Me.Text824.Location = New System.Drawing.Point(657, 664)
        Me.Text824.Margin = New System.Windows.Forms.Padding(0)
        Me.Text824.Name = "Text824"
        Me.Text824.Size = New System.Drawing.Size(58, 22)
        Me.Text824.TabIndex = 15692
        Me.Text824.Text = "TextBox1"
        Me.Text824.Visible = False
        '
        'Text823
        '
        Me.Text823.Location = New System.Drawing.Point(649, 656)
        Me.Text823.Margin = New System.Windows.Forms.Padding(0)
        Me.Text823.Name = "Text823"
        Me.Text823.Size = New System.Drawing.Size(58, 22)
        Me.Text823.TabIndex = 15691
        Me.Text823.Text = "TextBox1"
        Me.Text823.Visible = False
        '
        'Text822
        '
        Me.Text822.Location = New System.Drawing.Point(641, 648)
        Me.Text822.Margin = New System.Windows.Forms.Padding(0)
        Me.Text822.Name = "Text822"
        Me.Text822.Size = New System.Drawing.Size(58, 22)
        Me.Text822.TabIndex = 15690
        Me.Text822.Text = "TextBox1"
        Me.Text822.Visible = False
        '
        'CmdSameNo1
        '
        Me.CmdSameNo1.Location = New System.Drawing.Point(344, 352)
        Me.CmdSameNo1.Name = "CmdSameNo1"
        Me.CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo1.TabIndex = 15689
        Me.CmdSameNo1.Text = "Button1"
        Me.CmdSameNo1.UseVisualStyleBackColor = True
        Me.CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        Me.CmdSameNo0.Location = New System.Drawing.Point(381, 295)
        Me.CmdSameNo0.Name = "CmdSameNo0"
        Me.CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo0.TabIndex = 15688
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
        Me.FramDes.Location = New System.Drawing.Point(3, 191)
        Me.FramDes.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDes.Name = "FramDes"
        Me.FramDes.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDes.Size = New System.Drawing.Size(91, 50)
        Me.FramDes.TabIndex = 14816
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'OptDes3
        '
        Me.OptDes3.AutoSize = True
        Me.OptDes3.Location = New System.Drawing.Point(-3, 27)
        Me.OptDes3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes3.Name = "OptDes3"
        Me.OptDes3.Size = New System.Drawing.Size(95, 16)
        Me.OptDes3.TabIndex = 3
        Me.OptDes3.TabStop = True
        Me.OptDes3.Text = "RadioButton1"
        Me.OptDes3.UseVisualStyleBackColor = True
        Me.OptDes3.Visible = False
        '
        'OptDes2
        '
        Me.OptDes2.AutoSize = True
        Me.OptDes2.Location = New System.Drawing.Point(-1, 28)
        Me.OptDes2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes2.Name = "OptDes2"
        Me.OptDes2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDes1.Size = New System.Drawing.Size(95, 16)
        Me.OptDes1.TabIndex = 1
        Me.OptDes1.TabStop = True
        Me.OptDes1.Text = "RadioButton1"
        Me.OptDes1.UseVisualStyleBackColor = True
        Me.OptDes1.Visible = False
        '
        'OptDes0
        '
        Me.OptDes0.AutoSize = True
        Me.OptDes0.Location = New System.Drawing.Point(21, 12)
        Me.OptDes0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes0.Name = "OptDes0"
        Me.OptDes0.Size = New System.Drawing.Size(65, 16)
        Me.OptDes0.TabIndex = 0
        Me.OptDes0.TabStop = True
        Me.OptDes0.Text = "OptDes0"
        Me.OptDes0.UseVisualStyleBackColor = True
        Me.OptDes0.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(357, 363)
        Me.Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(51, 20)
        Me.Cmd23.TabIndex = 15635
        Me.Cmd23.Text = "Button1"
        Me.Cmd23.UseVisualStyleBackColor = True
        Me.Cmd23.Visible = False
        '
        'Cmd22
        '
        Me.Cmd22.Location = New System.Drawing.Point(349, 355)
        Me.Cmd22.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd22.Name = "Cmd22"
        Me.Cmd22.Size = New System.Drawing.Size(51, 20)
        Me.Cmd22.TabIndex = 15634
        Me.Cmd22.Text = "Button1"
        Me.Cmd22.UseVisualStyleBackColor = True
        Me.Cmd22.Visible = False
        '
        'Cmd21
        '
        Me.Cmd21.Location = New System.Drawing.Point(341, 347)
        Me.Cmd21.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd21.Name = "Cmd21"
        Me.Cmd21.Size = New System.Drawing.Size(51, 20)
        Me.Cmd21.TabIndex = 15633
        Me.Cmd21.Text = "Button1"
        Me.Cmd21.UseVisualStyleBackColor = True
        Me.Cmd21.Visible = False
        '
        'Cmd20
        '
        Me.Cmd20.Location = New System.Drawing.Point(447, 118)
        Me.Cmd20.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd20.Name = "Cmd20"
        Me.Cmd20.Size = New System.Drawing.Size(51, 20)
        Me.Cmd20.TabIndex = 15632
        Me.Cmd20.Text = "Cmd20"
        Me.Cmd20.UseVisualStyleBackColor = True
        Me.Cmd20.Visible = False
        '
        'CmdToWord
        '
        Me.CmdToWord.Location = New System.Drawing.Point(149, 354)
        Me.CmdToWord.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdToWord.Name = "CmdToWord"
        Me.CmdToWord.Size = New System.Drawing.Size(68, 20)
        Me.CmdToWord.TabIndex = 15631
        Me.CmdToWord.Text = "CmdToWord"
        Me.CmdToWord.UseVisualStyleBackColor = True
        Me.CmdToWord.Visible = False
        '
        'FramPiCsRec
        '
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec2)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec1)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec0)
        Me.FramPiCsRec.Location = New System.Drawing.Point(634, 419)
        Me.FramPiCsRec.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Name = "FramPiCsRec"
        Me.FramPiCsRec.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Size = New System.Drawing.Size(93, 46)
        Me.FramPiCsRec.TabIndex = 15630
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
        Me.OptPSRec2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptPSRec1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptPSRec0.Size = New System.Drawing.Size(77, 16)
        Me.OptPSRec0.TabIndex = 0
        Me.OptPSRec0.TabStop = True
        Me.OptPSRec0.Text = "OptPSRec0"
        Me.OptPSRec0.UseVisualStyleBackColor = True
        '
        'FramVer
        '
        Me.FramVer.Controls.Add(Me.OptVer1)
        Me.FramVer.Controls.Add(Me.OptVer0)
        Me.FramVer.Location = New System.Drawing.Point(527, 421)
        Me.FramVer.Margin = New System.Windows.Forms.Padding(0)
        Me.FramVer.Name = "FramVer"
        Me.FramVer.Padding = New System.Windows.Forms.Padding(0)
        Me.FramVer.Size = New System.Drawing.Size(100, 39)
        Me.FramVer.TabIndex = 15629
        Me.FramVer.TabStop = False
        Me.FramVer.Text = "FramVer"
        Me.FramVer.Visible = False
        '
        'OptVer1
        '
        Me.OptVer1.AutoSize = True
        Me.OptVer1.Location = New System.Drawing.Point(1, 22)
        Me.OptVer1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer1.Name = "OptVer1"
        Me.OptVer1.Size = New System.Drawing.Size(95, 16)
        Me.OptVer1.TabIndex = 1
        Me.OptVer1.TabStop = True
        Me.OptVer1.Text = "RadioButton1"
        Me.OptVer1.UseVisualStyleBackColor = True
        Me.OptVer1.Visible = False
        '
        'OptVer0
        '
        Me.OptVer0.AutoSize = True
        Me.OptVer0.Location = New System.Drawing.Point(34, 11)
        Me.OptVer0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer0.Name = "OptVer0"
        Me.OptVer0.Size = New System.Drawing.Size(65, 16)
        Me.OptVer0.TabIndex = 0
        Me.OptVer0.TabStop = True
        Me.OptVer0.Text = "OptVer0"
        Me.OptVer0.UseVisualStyleBackColor = True
        Me.OptVer0.Visible = False
        '
        'Label477
        '
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(-16, -9)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(41, 12)
        Me.Label477.TabIndex = 15521
        Me.Label477.Text = "Label1"
        Me.Label477.Visible = False
        '
        'Label475
        '
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(-16, -9)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(41, 12)
        Me.Label475.TabIndex = 15519
        Me.Label475.Text = "Label1"
        Me.Label475.Visible = False
        '
        'Label474
        '
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(-16, -9)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(41, 12)
        Me.Label474.TabIndex = 15518
        Me.Label474.Text = "Label1"
        Me.Label474.Visible = False
        '
        'Label473
        '
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(-16, -9)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(41, 12)
        Me.Label473.TabIndex = 15517
        Me.Label473.Text = "Label1"
        Me.Label473.Visible = False
        '
        'Label472
        '
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(-16, -9)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(41, 12)
        Me.Label472.TabIndex = 15516
        Me.Label472.Text = "Label1"
        Me.Label472.Visible = False
        '
        'Label471
        '
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(-16, -9)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(41, 12)
        Me.Label471.TabIndex = 15515
        Me.Label471.Text = "Label1"
        Me.Label471.Visible = False
        '
        'Label470
        '
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(-16, -9)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(41, 12)
        Me.Label470.TabIndex = 15514
        Me.Label470.Text = "Label1"
        Me.Label470.Visible = False
        '
        'Label469
        '
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(-16, -9)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(41, 12)
        Me.Label469.TabIndex = 15513
        Me.Label469.Text = "Label1"
        Me.Label469.Visible = False
        '
        'Label476
        '
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(-16, -9)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(41, 12)
        Me.Label476.TabIndex = 15520
        Me.Label476.Text = "Label1"
        Me.Label476.Visible = False
        '
        'Label468
        '
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(-16, -9)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(41, 12)
        Me.Label468.TabIndex = 15512
        Me.Label468.Text = "Label1"
        Me.Label468.Visible = False
        '
        'Label467
        '
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(-16, -9)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(41, 12)
        Me.Label467.TabIndex = 15511
        Me.Label467.Text = "Label1"
        Me.Label467.Visible = False
        '
        'Label466
        '
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(-16, -9)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(41, 12)
        Me.Label466.TabIndex = 15510
        Me.Label466.Text = "Label1"
        Me.Label466.Visible = False
        '
        'Label465
        '
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(-16, -9)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(41, 12)
        Me.Label465.TabIndex = 15509
        Me.Label465.Text = "Label1"
        Me.Label465.Visible = False
        '
        'Label464
        '
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(-16, -9)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(41, 12)
        Me.Label464.TabIndex = 15508
        Me.Label464.Text = "Label1"
        Me.Label464.Visible = False
        '
        'Label463
        '
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(-16, -9)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(41, 12)
        Me.Label463.TabIndex = 15507
        Me.Label463.Text = "Label1"
        Me.Label463.Visible = False
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(-16, -9)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(41, 12)
        Me.Label462.TabIndex = 15506
        Me.Label462.Text = "Label1"
        Me.Label462.Visible = False
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(-16, -9)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(41, 12)
        Me.Label461.TabIndex = 15505
        Me.Label461.Text = "Label1"
        Me.Label461.Visible = False
        '
        'Label460
        '
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(-16, -9)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(41, 12)
        Me.Label460.TabIndex = 15504
        Me.Label460.Text = "Label1"
        Me.Label460.Visible = False
        '
        'Label459
        '
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(-16, -9)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(41, 12)
        Me.Label459.TabIndex = 15503
        Me.Label459.Text = "Label1"
        Me.Label459.Visible = False
        '
        'Label458
        '
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(-16, -9)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(41, 12)
        Me.Label458.TabIndex = 15502
        Me.Label458.Text = "Label1"
        Me.Label458.Visible = False
        '
        'Label457
        '
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(-16, -9)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(41, 12)
        Me.Label457.TabIndex = 15501
        Me.Label457.Text = "Label1"
        Me.Label457.Visible = False
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(-16, -9)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(41, 12)
        Me.Label456.TabIndex = 15500
        Me.Label456.Text = "Label1"
        Me.Label456.Visible = False
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(-16, -9)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(41, 12)
        Me.Label455.TabIndex = 15499
        Me.Label455.Text = "Label1"
        Me.Label455.Visible = False
        '
        'Label454
        '
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(-16, -9)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(41, 12)
        Me.Label454.TabIndex = 15498
        Me.Label454.Text = "Label1"
        Me.Label454.Visible = False
        '
        'Label453
        '
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(-16, -9)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(41, 12)
        Me.Label453.TabIndex = 15497
        Me.Label453.Text = "Label1"
        Me.Label453.Visible = False
        '
        'Label452
        '
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(-16, -9)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(41, 12)
        Me.Label452.TabIndex = 15496
        Me.Label452.Text = "Label1"
        Me.Label452.Visible = False
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(-16, -9)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(41, 12)
        Me.Label451.TabIndex = 15495
        Me.Label451.Text = "Label1"
        Me.Label451.Visible = False
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(-16, -9)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(41, 12)
        Me.Label450.TabIndex = 15494
        Me.Label450.Text = "Label1"
        Me.Label450.Visible = False
        '
        'Label439
        '
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(-16, -9)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(41, 12)
        Me.Label439.TabIndex = 15493
        Me.Label439.Text = "Label1"
        Me.Label439.Visible = False
        '
        'Label438
        '
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(-16, -9)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(41, 12)
        Me.Label438.TabIndex = 15492
        Me.Label438.Text = "Label1"
        Me.Label438.Visible = False
        '
        'Label437
        '
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(-16, -9)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(41, 12)
        Me.Label437.TabIndex = 15491
        Me.Label437.Text = "Label1"
        Me.Label437.Visible = False
        '
        'Label436
        '
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(-16, -9)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(41, 12)
        Me.Label436.TabIndex = 15490
        Me.Label436.Text = "Label1"
        Me.Label436.Visible = False
        '
        'Label435
        '
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(-16, -9)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(41, 12)
        Me.Label435.TabIndex = 15489
        Me.Label435.Text = "Label1"
        Me.Label435.Visible = False
        '
        'Label434
        '
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(-16, -9)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(41, 12)
        Me.Label434.TabIndex = 15488
        Me.Label434.Text = "Label1"
        Me.Label434.Visible = False
        '
        'Label433
        '
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(-16, -9)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(41, 12)
        Me.Label433.TabIndex = 15487
        Me.Label433.Text = "Label1"
        Me.Label433.Visible = False
        '
        'Label432
        '
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(-16, -9)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(41, 12)
        Me.Label432.TabIndex = 15486
        Me.Label432.Text = "Label1"
        Me.Label432.Visible = False
        '
        'Label431
        '
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(-16, -9)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(41, 12)
        Me.Label431.TabIndex = 15485
        Me.Label431.Text = "Label1"
        Me.Label431.Visible = False
        '
        'Label430
        '
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(-16, -9)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(41, 12)
        Me.Label430.TabIndex = 15484
        Me.Label430.Text = "Label1"
        Me.Label430.Visible = False
        '
        'Label429
        '
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(-16, -9)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(41, 12)
        Me.Label429.TabIndex = 15483
        Me.Label429.Text = "Label1"
        Me.Label429.Visible = False
        '
        'Label428
        '
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(-16, -9)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(41, 12)
        Me.Label428.TabIndex = 15482
        Me.Label428.Text = "Label1"
        Me.Label428.Visible = False
        '
        'Label427
        '
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(-16, -9)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(41, 12)
        Me.Label427.TabIndex = 15481
        Me.Label427.Text = "Label1"
        Me.Label427.Visible = False
        '
        'Label426
        '
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(-16, -9)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(41, 12)
        Me.Label426.TabIndex = 15480
        Me.Label426.Text = "Label1"
        Me.Label426.Visible = False
        '
        'Label422
        '
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(-16, -9)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(41, 12)
        Me.Label422.TabIndex = 15476
        Me.Label422.Text = "Label1"
        Me.Label422.Visible = False
        '
        'Label421
        '
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(-16, -9)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(41, 12)
        Me.Label421.TabIndex = 15475
        Me.Label421.Text = "Label1"
        Me.Label421.Visible = False
        '
        'Label420
        '
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(-16, -9)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(41, 12)
        Me.Label420.TabIndex = 15474
        Me.Label420.Text = "Label1"
        Me.Label420.Visible = False
        '
        'Label419
        '
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(-16, -9)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(41, 12)
        Me.Label419.TabIndex = 15473
        Me.Label419.Text = "Label1"
        Me.Label419.Visible = False
        '
        'Label425
        '
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(-16, -9)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(41, 12)
        Me.Label425.TabIndex = 15479
        Me.Label425.Text = "Label1"
        Me.Label425.Visible = False
        '
        'Label424
        '
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(-16, -9)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(41, 12)
        Me.Label424.TabIndex = 15478
        Me.Label424.Text = "Label1"
        Me.Label424.Visible = False
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(-16, -9)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(41, 12)
        Me.Label423.TabIndex = 15477
        Me.Label423.Text = "Label1"
        Me.Label423.Visible = False
        '
        'Label418
        '
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(-16, -9)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(41, 12)
        Me.Label418.TabIndex = 15472
        Me.Label418.Text = "Label1"
        Me.Label418.Visible = False
        '
        'Label416
        '
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(-16, -9)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(41, 12)
        Me.Label416.TabIndex = 15470
        Me.Label416.Text = "Label1"
        Me.Label416.Visible = False
        '
        'Label415
        '
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(-16, -9)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(41, 12)
        Me.Label415.TabIndex = 15469
        Me.Label415.Text = "Label1"
        Me.Label415.Visible = False
        '
        'Label414
        '
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(-16, -9)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(41, 12)
        Me.Label414.TabIndex = 15468
        Me.Label414.Text = "Label1"
        Me.Label414.Visible = False
        '
        'Label413
        '
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(-16, -9)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(41, 12)
        Me.Label413.TabIndex = 15467
        Me.Label413.Text = "Label1"
        Me.Label413.Visible = False
        '
        'Label417
        '
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(-16, -9)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(41, 12)
        Me.Label417.TabIndex = 15471
        Me.Label417.Text = "Label1"
        Me.Label417.Visible = False
        '
        'Label412
        '
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(-16, -9)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(41, 12)
        Me.Label412.TabIndex = 15466
        Me.Label412.Text = "Label1"
        Me.Label412.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(-16, -9)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 15459
        Me.Label45.Text = "Label1"
        Me.Label45.Visible = False
        '
        'Label411
        '
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(-16, -9)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(41, 12)
        Me.Label411.TabIndex = 15465
        Me.Label411.Text = "Label1"
        Me.Label411.Visible = False
        '
        'Label410
        '
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(-16, -9)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(41, 12)
        Me.Label410.TabIndex = 15464
        Me.Label410.Text = "Label1"
        Me.Label410.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(-16, -9)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(41, 12)
        Me.Label49.TabIndex = 15463
        Me.Label49.Text = "Label1"
        Me.Label49.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(-16, -9)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 12)
        Me.Label48.TabIndex = 15462
        Me.Label48.Text = "Label1"
        Me.Label48.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(-16, -9)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 12)
        Me.Label47.TabIndex = 15461
        Me.Label47.Text = "Label1"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(-16, -9)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(41, 12)
        Me.Label46.TabIndex = 15460
        Me.Label46.Text = "Label1"
        Me.Label46.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(-16, -9)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 12)
        Me.Label44.TabIndex = 15458
        Me.Label44.Text = "Label1"
        Me.Label44.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(-16, -9)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(41, 12)
        Me.Label43.TabIndex = 15457
        Me.Label43.Text = "Label1"
        Me.Label43.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(-16, -9)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
    End Sub
End Class
