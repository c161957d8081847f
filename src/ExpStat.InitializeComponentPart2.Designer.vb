Partial Class ExpStat
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.OptStdPk.Size = New System.Drawing.Size(71, 16)
        Me.OptStdPk.TabIndex = 0
        Me.OptStdPk.TabStop = True
        Me.OptStdPk.Text = "OptStdPk"
        Me.OptStdPk.UseVisualStyleBackColor = True
        Me.OptStdPk.Visible = False
        '
        'OptWhouse
        '
        Me.OptWhouse.AutoSize = True
        Me.OptWhouse.Location = New System.Drawing.Point(13, 26)
        Me.OptWhouse.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWhouse.Name = "OptWhouse"
        Me.OptWhouse.Size = New System.Drawing.Size(77, 16)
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
        Me.OptFcty.Size = New System.Drawing.Size(65, 16)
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
        Me.OptItem8.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem7.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem6.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem5.Size = New System.Drawing.Size(95, 16)
        Me.OptItem5.TabIndex = 5
        Me.OptItem5.TabStop = True
        Me.OptItem5.Text = "RadioButton1"
        Me.OptItem5.UseVisualStyleBackColor = True
        Me.OptItem5.Visible = False
        '
        'OptItem4
        '
        Me.OptItem4.AutoSize = True
        Me.OptItem4.Location = New System.Drawing.Point(7, 31)
        Me.OptItem4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem4.Name = "OptItem4"
        Me.OptItem4.Size = New System.Drawing.Size(95, 16)
        Me.OptItem4.TabIndex = 4
        Me.OptItem4.TabStop = True
        Me.OptItem4.Text = "RadioButton1"
        Me.OptItem4.UseVisualStyleBackColor = True
        Me.OptItem4.Visible = False
        '
        'OptItem3
        '
        Me.OptItem3.AutoSize = True
        Me.OptItem3.Location = New System.Drawing.Point(6, 36)
        Me.OptItem3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem3.Name = "OptItem3"
        Me.OptItem3.Size = New System.Drawing.Size(95, 16)
        Me.OptItem3.TabIndex = 3
        Me.OptItem3.TabStop = True
        Me.OptItem3.Text = "RadioButton1"
        Me.OptItem3.UseVisualStyleBackColor = True
        Me.OptItem3.Visible = False
        '
        'OptItem2
        '
        Me.OptItem2.AutoSize = True
        Me.OptItem2.Location = New System.Drawing.Point(5, 31)
        Me.OptItem2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem2.Name = "OptItem2"
        Me.OptItem2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem0.Size = New System.Drawing.Size(71, 16)
        Me.OptItem0.TabIndex = 0
        Me.OptItem0.TabStop = True
        Me.OptItem0.Text = "OptItem0"
        Me.OptItem0.UseVisualStyleBackColor = True
        Me.OptItem0.Visible = False
        '
        'OptDpt10
        '
        Me.OptDpt10.AutoSize = True
        Me.OptDpt10.Location = New System.Drawing.Point(14, 35)
        Me.OptDpt10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt10.Name = "OptDpt10"
        Me.OptDpt10.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDpt9.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDpt8.Size = New System.Drawing.Size(65, 16)
        Me.OptDpt8.TabIndex = 8
        Me.OptDpt8.TabStop = True
        Me.OptDpt8.Text = "OptDpt8"
        Me.OptDpt8.UseVisualStyleBackColor = True
        Me.OptDpt8.Visible = False
        '
        'OptNoStd
        '
        Me.OptNoStd.AutoSize = True
        Me.OptNoStd.Location = New System.Drawing.Point(6, 27)
        Me.OptNoStd.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNoStd.Name = "OptNoStd"
        Me.OptNoStd.Size = New System.Drawing.Size(71, 16)
        Me.OptNoStd.TabIndex = 1
        Me.OptNoStd.TabStop = True
        Me.OptNoStd.Text = "OptNoStd"
        Me.OptNoStd.UseVisualStyleBackColor = True
        Me.OptNoStd.Visible = False
        '
        'OptDpt0
        '
        Me.OptDpt0.AutoSize = True
        Me.OptDpt0.Location = New System.Drawing.Point(41, 10)
        Me.OptDpt0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt0.Name = "OptDpt0"
        Me.OptDpt0.Size = New System.Drawing.Size(65, 16)
        Me.OptDpt0.TabIndex = 0
        Me.OptDpt0.TabStop = True
        Me.OptDpt0.Text = "OptDpt0"
        Me.OptDpt0.UseVisualStyleBackColor = True
        Me.OptDpt0.Visible = False
        '
        'Text1120
        '
        Me.Text1120.Location = New System.Drawing.Point(426, 423)
        Me.Text1120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1120.Name = "Text1120"
        Me.Text1120.Size = New System.Drawing.Size(56, 22)
        Me.Text1120.TabIndex = 16907
        Me.Text1120.Text = "Text1120"
        Me.Text1120.Visible = False
        '
        'Text1119
        '
        Me.Text1119.Location = New System.Drawing.Point(418, 415)
        Me.Text1119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1119.Name = "Text1119"
        Me.Text1119.Size = New System.Drawing.Size(56, 22)
        Me.Text1119.TabIndex = 16906
        Me.Text1119.Text = "Text1119"
        Me.Text1119.Visible = False
        '
        'Text1118
        '
        Me.Text1118.Location = New System.Drawing.Point(410, 407)
        Me.Text1118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1118.Name = "Text1118"
        Me.Text1118.Size = New System.Drawing.Size(56, 22)
        Me.Text1118.TabIndex = 16905
        Me.Text1118.Text = "Text1118"
        Me.Text1118.Visible = False
        '
        'Text1117
        '
        Me.Text1117.Location = New System.Drawing.Point(402, 399)
        Me.Text1117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1117.Name = "Text1117"
        Me.Text1117.Size = New System.Drawing.Size(56, 22)
        Me.Text1117.TabIndex = 16904
        Me.Text1117.Text = "Text1117"
        Me.Text1117.Visible = False
        '
        'Text1116
        '
        Me.Text1116.Location = New System.Drawing.Point(394, 391)
        Me.Text1116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1116.Name = "Text1116"
        Me.Text1116.Size = New System.Drawing.Size(56, 22)
        Me.Text1116.TabIndex = 16903
        Me.Text1116.Text = "Text1116"
        Me.Text1116.Visible = False
        '
        'Text1115
        '
        Me.Text1115.Location = New System.Drawing.Point(386, 383)
        Me.Text1115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1115.Name = "Text1115"
        Me.Text1115.Size = New System.Drawing.Size(56, 22)
        Me.Text1115.TabIndex = 16902
        Me.Text1115.Text = "Text1115"
        Me.Text1115.Visible = False
        '
        'Text1114
        '
        Me.Text1114.Location = New System.Drawing.Point(378, 375)
        Me.Text1114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1114.Name = "Text1114"
        Me.Text1114.Size = New System.Drawing.Size(56, 22)
        Me.Text1114.TabIndex = 16901
        Me.Text1114.Text = "Text1114"
        Me.Text1114.Visible = False
        '
        'Text1113
        '
        Me.Text1113.Location = New System.Drawing.Point(370, 367)
        Me.Text1113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1113.Name = "Text1113"
        Me.Text1113.Size = New System.Drawing.Size(56, 22)
        Me.Text1113.TabIndex = 16900
        Me.Text1113.Text = "Text1113"
        Me.Text1113.Visible = False
        '
        'Text1112
        '
        Me.Text1112.Location = New System.Drawing.Point(362, 359)
        Me.Text1112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1112.Name = "Text1112"
        Me.Text1112.Size = New System.Drawing.Size(56, 22)
        Me.Text1112.TabIndex = 16899
        Me.Text1112.Text = "Text1112"
        Me.Text1112.Visible = False
        '
        'Text1111
        '
        Me.Text1111.Location = New System.Drawing.Point(354, 351)
        Me.Text1111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1111.Name = "Text1111"
        Me.Text1111.Size = New System.Drawing.Size(56, 22)
        Me.Text1111.TabIndex = 16898
        Me.Text1111.Text = "Text1111"
        Me.Text1111.Visible = False
        '
        'TextMfaCode
        '
        Me.TextMfaCode.Location = New System.Drawing.Point(205, 330)
        Me.TextMfaCode.Name = "TextMfaCode"
        Me.TextMfaCode.Size = New System.Drawing.Size(82, 22)
        Me.TextMfaCode.TabIndex = 16897
        Me.TextMfaCode.TabStop = False
        Me.TextMfaCode.Text = "TextMfaCode"
        Me.TextMfaCode.Visible = False
        '
        'LabelMfaCode
        '
        Me.LabelMfaCode.AutoSize = True
        Me.LabelMfaCode.Location = New System.Drawing.Point(171, 311)
        Me.LabelMfaCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelMfaCode.Name = "LabelMfaCode"
        Me.LabelMfaCode.Size = New System.Drawing.Size(77, 12)
        Me.LabelMfaCode.TabIndex = 16896
        Me.LabelMfaCode.Text = "LabelMfaCode"
        Me.LabelMfaCode.Visible = False
        '
        'TextPiNo
        '
        Me.TextPiNo.Location = New System.Drawing.Point(230, 143)
        Me.TextPiNo.Name = "TextPiNo"
        Me.TextPiNo.Size = New System.Drawing.Size(64, 22)
        Me.TextPiNo.TabIndex = 16895
        Me.TextPiNo.Text = "TextPiNo"
        Me.TextPiNo.Visible = False
        '
        'Combo1
        '
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Location = New System.Drawing.Point(315, 413)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(60, 20)
        Me.Combo1.TabIndex = 16894
        Me.Combo1.TabStop = False
        Me.Combo1.Text = "Combo1"
        Me.Combo1.Visible = False
        '
        'Text740
        '
        Me.Text740.Location = New System.Drawing.Point(425, 423)
        Me.Text740.Margin = New System.Windows.Forms.Padding(0)
        Me.Text740.Name = "Text740"
        Me.Text740.Size = New System.Drawing.Size(58, 22)
        Me.Text740.TabIndex = 16893
        Me.Text740.Text = "TextBox1"
        Me.Text740.Visible = False
        '
        'Text739
        '
        Me.Text739.Location = New System.Drawing.Point(417, 415)
        Me.Text739.Margin = New System.Windows.Forms.Padding(0)
        Me.Text739.Name = "Text739"
        Me.Text739.Size = New System.Drawing.Size(58, 22)
        Me.Text739.TabIndex = 16892
        Me.Text739.Text = "TextBox1"
        Me.Text739.Visible = False
        '
        'Text738
        '
        Me.Text738.Location = New System.Drawing.Point(409, 407)
        Me.Text738.Margin = New System.Windows.Forms.Padding(0)
        Me.Text738.Name = "Text738"
        Me.Text738.Size = New System.Drawing.Size(58, 22)
        Me.Text738.TabIndex = 16891
        Me.Text738.Text = "TextBox1"
        Me.Text738.Visible = False
        '
        'Text737
        '
        Me.Text737.Location = New System.Drawing.Point(401, 399)
        Me.Text737.Margin = New System.Windows.Forms.Padding(0)
        Me.Text737.Name = "Text737"
        Me.Text737.Size = New System.Drawing.Size(58, 22)
        Me.Text737.TabIndex = 16890
        Me.Text737.Text = "TextBox1"
        Me.Text737.Visible = False
        '
        'Text736
        '
        Me.Text736.Location = New System.Drawing.Point(393, 391)
        Me.Text736.Margin = New System.Windows.Forms.Padding(0)
        Me.Text736.Name = "Text736"
        Me.Text736.Size = New System.Drawing.Size(58, 22)
        Me.Text736.TabIndex = 16889
        Me.Text736.Text = "TextBox1"
        Me.Text736.Visible = False
        '
        'Text735
        '
        Me.Text735.Location = New System.Drawing.Point(385, 383)
        Me.Text735.Margin = New System.Windows.Forms.Padding(0)
        Me.Text735.Name = "Text735"
        Me.Text735.Size = New System.Drawing.Size(58, 22)
        Me.Text735.TabIndex = 16888
        Me.Text735.Text = "TextBox1"
        Me.Text735.Visible = False
        '
        'Text734
        '
        Me.Text734.Location = New System.Drawing.Point(377, 375)
        Me.Text734.Margin = New System.Windows.Forms.Padding(0)
        Me.Text734.Name = "Text734"
        Me.Text734.Size = New System.Drawing.Size(58, 22)
        Me.Text734.TabIndex = 16887
        Me.Text734.Text = "TextBox1"
        Me.Text734.Visible = False
        '
        'Text733
        '
        Me.Text733.Location = New System.Drawing.Point(369, 367)
        Me.Text733.Margin = New System.Windows.Forms.Padding(0)
        Me.Text733.Name = "Text733"
        Me.Text733.Size = New System.Drawing.Size(58, 22)
        Me.Text733.TabIndex = 16886
        Me.Text733.Text = "TextBox1"
        Me.Text733.Visible = False
        '
        'Text732
        '
        Me.Text732.Location = New System.Drawing.Point(361, 359)
        Me.Text732.Margin = New System.Windows.Forms.Padding(0)
        Me.Text732.Name = "Text732"
        Me.Text732.Size = New System.Drawing.Size(58, 22)
        Me.Text732.TabIndex = 16885
        Me.Text732.Text = "TextBox1"
        Me.Text732.Visible = False
        '
        'Text731
        '
        Me.Text731.Location = New System.Drawing.Point(353, 351)
        Me.Text731.Margin = New System.Windows.Forms.Padding(0)
        Me.Text731.Name = "Text731"
        Me.Text731.Size = New System.Drawing.Size(58, 22)
        Me.Text731.TabIndex = 16884
        Me.Text731.Text = "TextBox1"
        Me.Text731.Visible = False
        '
        'Cmd210
        '
        Me.Cmd210.Location = New System.Drawing.Point(389, 384)
        Me.Cmd210.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd210.Name = "Cmd210"
        Me.Cmd210.Size = New System.Drawing.Size(51, 20)
        Me.Cmd210.TabIndex = 16883
        Me.Cmd210.Text = "Button1"
        Me.Cmd210.UseVisualStyleBackColor = True
        Me.Cmd210.Visible = False
        '
        'Cmd29
        '
        Me.Cmd29.Location = New System.Drawing.Point(381, 376)
        Me.Cmd29.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd29.Name = "Cmd29"
        Me.Cmd29.Size = New System.Drawing.Size(51, 20)
        Me.Cmd29.TabIndex = 16882
        Me.Cmd29.Text = "Button1"
        Me.Cmd29.UseVisualStyleBackColor = True
        Me.Cmd29.Visible = False
        '
        'Cmd28
        '
        Me.Cmd28.Location = New System.Drawing.Point(373, 368)
        Me.Cmd28.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd28.Name = "Cmd28"
        Me.Cmd28.Size = New System.Drawing.Size(51, 20)
        Me.Cmd28.TabIndex = 16881
        Me.Cmd28.Text = "Button1"
        Me.Cmd28.UseVisualStyleBackColor = True
        Me.Cmd28.Visible = False
        '
        'Cmd27
        '
        Me.Cmd27.Location = New System.Drawing.Point(365, 360)
        Me.Cmd27.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd27.Name = "Cmd27"
        Me.Cmd27.Size = New System.Drawing.Size(51, 20)
        Me.Cmd27.TabIndex = 16880
        Me.Cmd27.Text = "Button1"
        Me.Cmd27.UseVisualStyleBackColor = True
        Me.Cmd27.Visible = False
        '
        'Cmd26
        '
        Me.Cmd26.Location = New System.Drawing.Point(357, 352)
        Me.Cmd26.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd26.Name = "Cmd26"
        Me.Cmd26.Size = New System.Drawing.Size(51, 20)
        Me.Cmd26.TabIndex = 16879
        Me.Cmd26.Text = "Button1"
        Me.Cmd26.UseVisualStyleBackColor = True
        Me.Cmd26.Visible = False
        '
        'TxtPiSeek
        '
        Me.TxtPiSeek.Location = New System.Drawing.Point(462, 347)
        Me.TxtPiSeek.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtPiSeek.Name = "TxtPiSeek"
        Me.TxtPiSeek.Size = New System.Drawing.Size(67, 22)
        Me.TxtPiSeek.TabIndex = 16878
        Me.TxtPiSeek.Text = "TxtPiSeek"
        Me.TxtPiSeek.Visible = False
        '
        'Cmd410
        '
        Me.Cmd410.Location = New System.Drawing.Point(430, 425)
        Me.Cmd410.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd410.Name = "Cmd410"
        Me.Cmd410.Size = New System.Drawing.Size(49, 18)
        Me.Cmd410.TabIndex = 16877
        Me.Cmd410.Text = "Button1"
        Me.Cmd410.UseVisualStyleBackColor = True
        Me.Cmd410.Visible = False
        '
        'Cmd49
        '
        Me.Cmd49.Location = New System.Drawing.Point(422, 417)
        Me.Cmd49.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd49.Name = "Cmd49"
        Me.Cmd49.Size = New System.Drawing.Size(49, 18)
        Me.Cmd49.TabIndex = 16876
        Me.Cmd49.Text = "Button1"
        Me.Cmd49.UseVisualStyleBackColor = True
        Me.Cmd49.Visible = False
        '
        'Cmd48
        '
        Me.Cmd48.Location = New System.Drawing.Point(414, 409)
        Me.Cmd48.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd48.Name = "Cmd48"
        Me.Cmd48.Size = New System.Drawing.Size(49, 18)
        Me.Cmd48.TabIndex = 16875
        Me.Cmd48.Text = "Button1"
        Me.Cmd48.UseVisualStyleBackColor = True
        Me.Cmd48.Visible = False
        '
        'Cmd47
        '
        Me.Cmd47.Location = New System.Drawing.Point(406, 401)
        Me.Cmd47.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd47.Name = "Cmd47"
        Me.Cmd47.Size = New System.Drawing.Size(49, 18)
        Me.Cmd47.TabIndex = 16874
        Me.Cmd47.Text = "Button1"
        Me.Cmd47.UseVisualStyleBackColor = True
        Me.Cmd47.Visible = False
        '
        'Cmd46
        '
        Me.Cmd46.Location = New System.Drawing.Point(398, 393)
        Me.Cmd46.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd46.Name = "Cmd46"
        Me.Cmd46.Size = New System.Drawing.Size(49, 18)
        Me.Cmd46.TabIndex = 16873
        Me.Cmd46.Text = "Button1"
        Me.Cmd46.UseVisualStyleBackColor = True
        Me.Cmd46.Visible = False
        '
        'Cmd45
        '
        Me.Cmd45.Location = New System.Drawing.Point(390, 385)
        Me.Cmd45.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd45.Name = "Cmd45"
        Me.Cmd45.Size = New System.Drawing.Size(49, 18)
        Me.Cmd45.TabIndex = 16872
        Me.Cmd45.Text = "Button1"
        Me.Cmd45.UseVisualStyleBackColor = True
        Me.Cmd45.Visible = False
        '
        'Cmd44
        '
        Me.Cmd44.Location = New System.Drawing.Point(382, 377)
        Me.Cmd44.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd44.Name = "Cmd44"
        Me.Cmd44.Size = New System.Drawing.Size(49, 18)
        Me.Cmd44.TabIndex = 16871
        Me.Cmd44.Text = "Button1"
        Me.Cmd44.UseVisualStyleBackColor = True
        Me.Cmd44.Visible = False
        '
        'Cmd43
        '
        Me.Cmd43.Location = New System.Drawing.Point(374, 369)
        Me.Cmd43.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd43.Name = "Cmd43"
        Me.Cmd43.Size = New System.Drawing.Size(49, 18)
        Me.Cmd43.TabIndex = 16870
        Me.Cmd43.Text = "Button1"
        Me.Cmd43.UseVisualStyleBackColor = True
        Me.Cmd43.Visible = False
        '
        'Cmd42
        '
        Me.Cmd42.Location = New System.Drawing.Point(366, 361)
        Me.Cmd42.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd42.Name = "Cmd42"
        Me.Cmd42.Size = New System.Drawing.Size(49, 18)
        Me.Cmd42.TabIndex = 16869
        Me.Cmd42.Text = "Button1"
        Me.Cmd42.UseVisualStyleBackColor = True
        Me.Cmd42.Visible = False
        '
        'Cmd41
        '
        Me.Cmd41.Location = New System.Drawing.Point(358, 353)
        Me.Cmd41.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd41.Name = "Cmd41"
        Me.Cmd41.Size = New System.Drawing.Size(49, 18)
        Me.Cmd41.TabIndex = 16868
        Me.Cmd41.Text = "Button1"
        Me.Cmd41.UseVisualStyleBackColor = True
        Me.Cmd41.Visible = False
        '
        'Cmd40
        '
        Me.Cmd40.Location = New System.Drawing.Point(449, 139)
        Me.Cmd40.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd40.Name = "Cmd40"
        Me.Cmd40.Size = New System.Drawing.Size(49, 18)
        Me.Cmd40.TabIndex = 16867
        Me.Cmd40.Text = "Cmd40"
        Me.Cmd40.UseVisualStyleBackColor = True
        Me.Cmd40.Visible = False
        '
        'Cmd020
        '
        Me.Cmd020.Location = New System.Drawing.Point(425, 425)
        Me.Cmd020.Name = "Cmd020"
        Me.Cmd020.Size = New System.Drawing.Size(59, 18)
        Me.Cmd020.TabIndex = 16866
        Me.Cmd020.Text = "Button1"
        Me.Cmd020.UseVisualStyleBackColor = True
        Me.Cmd020.Visible = False
        '
        'Cmd019
        '
        Me.Cmd019.Location = New System.Drawing.Point(417, 417)
        Me.Cmd019.Name = "Cmd019"
        Me.Cmd019.Size = New System.Drawing.Size(59, 18)
        Me.Cmd019.TabIndex = 16865
        Me.Cmd019.Text = "Button1"
        Me.Cmd019.UseVisualStyleBackColor = True
        Me.Cmd019.Visible = False
        '
        'Cmd018
        '
        Me.Cmd018.Location = New System.Drawing.Point(409, 409)
        Me.Cmd018.Name = "Cmd018"
        Me.Cmd018.Size = New System.Drawing.Size(59, 18)
        Me.Cmd018.TabIndex = 16864
        Me.Cmd018.Text = "Button1"
        Me.Cmd018.UseVisualStyleBackColor = True
        Me.Cmd018.Visible = False
        '
        'Cmd017
        '
        Me.Cmd017.Location = New System.Drawing.Point(401, 401)
        Me.Cmd017.Name = "Cmd017"
        Me.Cmd017.Size = New System.Drawing.Size(59, 18)
        Me.Cmd017.TabIndex = 16863
        Me.Cmd017.Text = "Button1"
        Me.Cmd017.UseVisualStyleBackColor = True
        Me.Cmd017.Visible = False
        '
        'Cmd016
        '
        Me.Cmd016.Location = New System.Drawing.Point(393, 393)
        Me.Cmd016.Name = "Cmd016"
        Me.Cmd016.Size = New System.Drawing.Size(59, 18)
        Me.Cmd016.TabIndex = 16862
        Me.Cmd016.Text = "Button1"
        Me.Cmd016.UseVisualStyleBackColor = True
        Me.Cmd016.Visible = False
        '
        'Cmd015
        '
        Me.Cmd015.Location = New System.Drawing.Point(385, 385)
        Me.Cmd015.Name = "Cmd015"
        Me.Cmd015.Size = New System.Drawing.Size(59, 18)
        Me.Cmd015.TabIndex = 16861
        Me.Cmd015.Text = "Button1"
        Me.Cmd015.UseVisualStyleBackColor = True
        Me.Cmd015.Visible = False
        '
        'Cmd014
        '
        Me.Cmd014.Location = New System.Drawing.Point(377, 377)
        Me.Cmd014.Name = "Cmd014"
        Me.Cmd014.Size = New System.Drawing.Size(59, 18)
        Me.Cmd014.TabIndex = 16860
        Me.Cmd014.Text = "Button1"
        Me.Cmd014.UseVisualStyleBackColor = True
        Me.Cmd014.Visible = False
        '
        'Cmd013
        '
        Me.Cmd013.Location = New System.Drawing.Point(369, 369)
        Me.Cmd013.Name = "Cmd013"
        Me.Cmd013.Size = New System.Drawing.Size(59, 18)
        Me.Cmd013.TabIndex = 16859
        Me.Cmd013.Text = "Button1"
        Me.Cmd013.UseVisualStyleBackColor = True
        Me.Cmd013.Visible = False
        '
        'Cmd012
        '
        Me.Cmd012.Location = New System.Drawing.Point(361, 361)
        Me.Cmd012.Name = "Cmd012"
        Me.Cmd012.Size = New System.Drawing.Size(59, 18)
        Me.Cmd012.TabIndex = 16858
        Me.Cmd012.Text = "Button1"
        Me.Cmd012.UseVisualStyleBackColor = True
        Me.Cmd012.Visible = False
        '
        'Cmd011
        '
        Me.Cmd011.Location = New System.Drawing.Point(353, 353)
        Me.Cmd011.Name = "Cmd011"
        Me.Cmd011.Size = New System.Drawing.Size(59, 18)
        Me.Cmd011.TabIndex = 16857
        Me.Cmd011.Text = "Button1"
        Me.Cmd011.UseVisualStyleBackColor = True
        Me.Cmd011.Visible = False
        '
        'Text8106
        '
        Me.Text8106.Location = New System.Drawing.Point(401, 403)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 16856
        Me.Text8106.Text = "TextBox1"
        Me.Text8106.Visible = False
        '
        'Text625
        '
        Me.Text625.Location = New System.Drawing.Point(385, 387)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 16854
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        '
        'Text624
        '
        Me.Text624.Location = New System.Drawing.Point(377, 379)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 16853
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        '
        'Text623
        '
        Me.Text623.Location = New System.Drawing.Point(369, 371)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 16852
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        '
        'Text622
        '
        Me.Text622.Location = New System.Drawing.Point(361, 363)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 16851
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        '
        'Text621
        '
        Me.Text621.Location = New System.Drawing.Point(353, 355)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 16850
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        '
        'Text8105
        '
        Me.Text8105.Location = New System.Drawing.Point(393, 395)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 16855
        Me.Text8105.Text = "TextBox1"
        Me.Text8105.Visible = False
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(5, 7)
        Me.Text450.Margin = New System.Windows.Forms.Padding(0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(58, 22)
        Me.Text450.TabIndex = 16137
        Me.Text450.Text = "TextBox1"
        Me.Text450.Visible = False
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(662, 666)
        Me.Text441.Margin = New System.Windows.Forms.Padding(0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(58, 22)
        Me.Text441.TabIndex = 16128
        Me.Text441.Text = "TextBox1"
        Me.Text441.Visible = False
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(654, 658)
        Me.Text440.Margin = New System.Windows.Forms.Padding(0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(58, 22)
        Me.Text440.TabIndex = 16127
        Me.Text440.Text = "TextBox1"
        Me.Text440.Visible = False
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(646, 650)
        Me.Text439.Margin = New System.Windows.Forms.Padding(0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(58, 22)
        Me.Text439.TabIndex = 16126
        Me.Text439.Text = "TextBox1"
        Me.Text439.Visible = False
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(638, 642)
        Me.Text438.Margin = New System.Windows.Forms.Padding(0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(58, 22)
        Me.Text438.TabIndex = 16125
        Me.Text438.Text = "TextBox1"
        Me.Text438.Visible = False
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(630, 634)
        Me.Text437.Margin = New System.Windows.Forms.Padding(0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(58, 22)
        Me.Text437.TabIndex = 16124
        Me.Text437.Text = "TextBox1"
        Me.Text437.Visible = False
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(622, 626)
        Me.Text436.Margin = New System.Windows.Forms.Padding(0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(58, 22)
        Me.Text436.TabIndex = 16123
        Me.Text436.Text = "TextBox1"
        Me.Text436.Visible = False
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(614, 618)
        Me.Text435.Margin = New System.Windows.Forms.Padding(0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(58, 22)
        Me.Text435.TabIndex = 16122
        Me.Text435.Text = "TextBox1"
        Me.Text435.Visible = False
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(606, 610)
        Me.Text434.Margin = New System.Windows.Forms.Padding(0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(58, 22)
        Me.Text434.TabIndex = 16121
        Me.Text434.Text = "TextBox1"
        Me.Text434.Visible = False
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(598, 602)
        Me.Text433.Margin = New System.Windows.Forms.Padding(0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(58, 22)
        Me.Text433.TabIndex = 16120
        Me.Text433.Text = "TextBox1"
        Me.Text433.Visible = False
        '
        'Text432
        '
        Me.Text432.Location = New System.Drawing.Point(590, 594)
        Me.Text432.Margin = New System.Windows.Forms.Padding(0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(58, 22)
        Me.Text432.TabIndex = 16119
        Me.Text432.Text = "TextBox1"
        Me.Text432.Visible = False
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(582, 586)
        Me.Text431.Margin = New System.Windows.Forms.Padding(0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(58, 22)
        Me.Text431.TabIndex = 16118
        Me.Text431.Text = "TextBox1"
        Me.Text431.Visible = False
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(574, 578)
        Me.Text430.Margin = New System.Windows.Forms.Padding(0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(58, 22)
        Me.Text430.TabIndex = 16117
        Me.Text430.Text = "TextBox1"
        Me.Text430.Visible = False
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(566, 570)
        Me.Text429.Margin = New System.Windows.Forms.Padding(0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(58, 22)
        Me.Text429.TabIndex = 16116
        Me.Text429.Text = "TextBox1"
        Me.Text429.Visible = False
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(558, 562)
        Me.Text428.Margin = New System.Windows.Forms.Padding(0)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(58, 22)
        Me.Text428.TabIndex = 16115
        Me.Text428.Text = "TextBox1"
        Me.Text428.Visible = False
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(550, 554)
        Me.Text427.Margin = New System.Windows.Forms.Padding(0)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(58, 22)
        Me.Text427.TabIndex = 16114
        Me.Text427.Text = "TextBox1"
        Me.Text427.Visible = False
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(542, 546)
        Me.Text426.Margin = New System.Windows.Forms.Padding(0)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(58, 22)
        Me.Text426.TabIndex = 16113
        Me.Text426.Text = "TextBox1"
        Me.Text426.Visible = False
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(534, 538)
        Me.Text425.Margin = New System.Windows.Forms.Padding(0)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(58, 22)
        Me.Text425.TabIndex = 16112
        Me.Text425.Text = "TextBox1"
        Me.Text425.Visible = False
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(526, 530)
        Me.Text424.Margin = New System.Windows.Forms.Padding(0)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(58, 22)
        Me.Text424.TabIndex = 16111
        Me.Text424.Text = "TextBox1"
        Me.Text424.Visible = False
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(518, 522)
        Me.Text423.Margin = New System.Windows.Forms.Padding(0)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(58, 22)
        Me.Text423.TabIndex = 16110
        Me.Text423.Text = "TextBox1"
        Me.Text423.Visible = False
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(510, 514)
        Me.Text422.Margin = New System.Windows.Forms.Padding(0)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(58, 22)
        Me.Text422.TabIndex = 16109
        Me.Text422.Text = "TextBox1"
        Me.Text422.Visible = False
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(502, 506)
        Me.Text421.Margin = New System.Windows.Forms.Padding(0)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(58, 22)
        Me.Text421.TabIndex = 16108
        Me.Text421.Text = "TextBox1"
        Me.Text421.Visible = False
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(494, 498)
        Me.Text420.Margin = New System.Windows.Forms.Padding(0)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(58, 22)
        Me.Text420.TabIndex = 16107
        Me.Text420.Text = "TextBox1"
        Me.Text420.Visible = False
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(486, 490)
        Me.Text419.Margin = New System.Windows.Forms.Padding(0)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(58, 22)
        Me.Text419.TabIndex = 16106
        Me.Text419.Text = "TextBox1"
        Me.Text419.Visible = False
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(478, 482)
        Me.Text418.Margin = New System.Windows.Forms.Padding(0)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(58, 22)
        Me.Text418.TabIndex = 16105
        Me.Text418.Text = "TextBox1"
        Me.Text418.Visible = False
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(470, 474)
        Me.Text417.Margin = New System.Windows.Forms.Padding(0)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(58, 22)
        Me.Text417.TabIndex = 16104
        Me.Text417.Text = "TextBox1"
        Me.Text417.Visible = False
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(462, 466)
        Me.Text416.Margin = New System.Windows.Forms.Padding(0)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(58, 22)
        Me.Text416.TabIndex = 16103
        Me.Text416.Text = "TextBox1"
        Me.Text416.Visible = False
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(454, 458)
        Me.Text415.Margin = New System.Windows.Forms.Padding(0)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(58, 22)
        Me.Text415.TabIndex = 16102
        Me.Text415.Text = "TextBox1"
        Me.Text415.Visible = False
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(446, 450)
        Me.Text414.Margin = New System.Windows.Forms.Padding(0)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(58, 22)
        Me.Text414.TabIndex = 16101
        Me.Text414.Text = "TextBox1"
        Me.Text414.Visible = False
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(438, 442)
        Me.Text413.Margin = New System.Windows.Forms.Padding(0)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(58, 22)
        Me.Text413.TabIndex = 16100
        Me.Text413.Text = "TextBox1"
        Me.Text413.Visible = False
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(430, 434)
        Me.Text412.Margin = New System.Windows.Forms.Padding(0)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(58, 22)
        Me.Text412.TabIndex = 16099
        Me.Text412.Text = "TextBox1"
        Me.Text412.Visible = False
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(422, 426)
        Me.Text411.Margin = New System.Windows.Forms.Padding(0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(58, 22)
        Me.Text411.TabIndex = 16098
        Me.Text411.Text = "TextBox1"
        Me.Text411.Visible = False
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(414, 418)
        Me.Text410.Margin = New System.Windows.Forms.Padding(0)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(58, 22)
        Me.Text410.TabIndex = 16097
        Me.Text410.Text = "TextBox1"
        Me.Text410.Visible = False
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(406, 410)
        Me.Text49.Margin = New System.Windows.Forms.Padding(0)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(58, 22)
        Me.Text49.TabIndex = 16096
        Me.Text49.Text = "TextBox1"
        Me.Text49.Visible = False
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(398, 402)
        Me.Text48.Margin = New System.Windows.Forms.Padding(0)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(58, 22)
        Me.Text48.TabIndex = 16095
        Me.Text48.Text = "TextBox1"
        Me.Text48.Visible = False
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(390, 394)
        Me.Text47.Margin = New System.Windows.Forms.Padding(0)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(58, 22)
        Me.Text47.TabIndex = 16094
        Me.Text47.Text = "TextBox1"
        Me.Text47.Visible = False
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(382, 386)
        Me.Text46.Margin = New System.Windows.Forms.Padding(0)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(58, 22)
        Me.Text46.TabIndex = 16093
        Me.Text46.Text = "TextBox1"
        Me.Text46.Visible = False
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(374, 378)
        Me.Text45.Margin = New System.Windows.Forms.Padding(0)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(58, 22)
        Me.Text45.TabIndex = 16092
        Me.Text45.Text = "TextBox1"
        Me.Text45.Visible = False
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(366, 370)
        Me.Text44.Margin = New System.Windows.Forms.Padding(0)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(58, 22)
        Me.Text44.TabIndex = 16091
        Me.Text44.Text = "TextBox1"
        Me.Text44.Visible = False
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(358, 362)
        Me.Text43.Margin = New System.Windows.Forms.Padding(0)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(58, 22)
        Me.Text43.TabIndex = 16090
        Me.Text43.Text = "TextBox1"
        Me.Text43.Visible = False
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(350, 354)
        Me.Text42.Margin = New System.Windows.Forms.Padding(0)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(58, 22)
        Me.Text42.TabIndex = 16089
        Me.Text42.Text = "TextBox1"
        Me.Text42.Visible = False
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(342, 346)
        Me.Text41.Margin = New System.Windows.Forms.Padding(0)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(58, 22)
        Me.Text41.TabIndex = 16088
        Me.Text41.Text = "Text41"
        Me.Text41.Visible = False
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(453, 229)
        Me.Text40.Margin = New System.Windows.Forms.Padding(0)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(58, 22)
        Me.Text40.TabIndex = 16087
        Me.Text40.Text = "Text40"
        Me.Text40.Visible = False
        '
        'Text340
        '
        Me.Text340.Location = New System.Drawing.Point(654, 658)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 16086
        Me.Text340.Text = "TextBox1"
        Me.Text340.Visible = False
        '
        'Text339
        '
        Me.Text339.Location = New System.Drawing.Point(646, 650)
        Me.Text339.Margin = New System.Windows.Forms.Padding(0)
        Me.Text339.Name = "Text339"
        Me.Text339.Size = New System.Drawing.Size(59, 22)
        Me.Text339.TabIndex = 16085
        Me.Text339.Text = "TextBox1"
        Me.Text339.Visible = False
        '
        'Text338
        '
        Me.Text338.Location = New System.Drawing.Point(638, 642)
        Me.Text338.Margin = New System.Windows.Forms.Padding(0)
        Me.Text338.Name = "Text338"
        Me.Text338.Size = New System.Drawing.Size(59, 22)
        Me.Text338.TabIndex = 16084
        Me.Text338.Text = "TextBox1"
        Me.Text338.Visible = False
        '
        'Text337
        '
        Me.Text337.Location = New System.Drawing.Point(630, 634)
        Me.Text337.Margin = New System.Windows.Forms.Padding(0)
        Me.Text337.Name = "Text337"
        Me.Text337.Size = New System.Drawing.Size(59, 22)
        Me.Text337.TabIndex = 16083
        Me.Text337.Text = "TextBox1"
        Me.Text337.Visible = False
        '
        'Text336
        '
        Me.Text336.Location = New System.Drawing.Point(622, 626)
        Me.Text336.Margin = New System.Windows.Forms.Padding(0)
        Me.Text336.Name = "Text336"
        Me.Text336.Size = New System.Drawing.Size(59, 22)
        Me.Text336.TabIndex = 16082
        Me.Text336.Text = "TextBox1"
        Me.Text336.Visible = False
        '
        'Text335
        '
        Me.Text335.Location = New System.Drawing.Point(614, 618)
        Me.Text335.Margin = New System.Windows.Forms.Padding(0)
        Me.Text335.Name = "Text335"
        Me.Text335.Size = New System.Drawing.Size(59, 22)
        Me.Text335.TabIndex = 16081
        Me.Text335.Text = "TextBox1"
        Me.Text335.Visible = False
        '
        'Text334
        '
        Me.Text334.Location = New System.Drawing.Point(606, 610)
        Me.Text334.Margin = New System.Windows.Forms.Padding(0)
        Me.Text334.Name = "Text334"
        Me.Text334.Size = New System.Drawing.Size(59, 22)
        Me.Text334.TabIndex = 16080
        Me.Text334.Text = "TextBox1"
        Me.Text334.Visible = False
        '
        'Text333
        '
        Me.Text333.Location = New System.Drawing.Point(598, 602)
        Me.Text333.Margin = New System.Windows.Forms.Padding(0)
        Me.Text333.Name = "Text333"
        Me.Text333.Size = New System.Drawing.Size(59, 22)
        Me.Text333.TabIndex = 16079
        Me.Text333.Text = "TextBox1"
        Me.Text333.Visible = False
        '
        'Text332
        '
        Me.Text332.Location = New System.Drawing.Point(590, 594)
        Me.Text332.Margin = New System.Windows.Forms.Padding(0)
        Me.Text332.Name = "Text332"
        Me.Text332.Size = New System.Drawing.Size(59, 22)
        Me.Text332.TabIndex = 16078
        Me.Text332.Text = "TextBox1"
        Me.Text332.Visible = False
        '
        'Text331
        '
        Me.Text331.Location = New System.Drawing.Point(582, 586)
        Me.Text331.Margin = New System.Windows.Forms.Padding(0)
        Me.Text331.Name = "Text331"
        Me.Text331.Size = New System.Drawing.Size(59, 22)
        Me.Text331.TabIndex = 16077
        Me.Text331.Text = "TextBox1"
        Me.Text331.Visible = False
        '
        'Text330
        '
        Me.Text330.Location = New System.Drawing.Point(574, 578)
        Me.Text330.Margin = New System.Windows.Forms.Padding(0)
        Me.Text330.Name = "Text330"
        Me.Text330.Size = New System.Drawing.Size(59, 22)
        Me.Text330.TabIndex = 16076
        Me.Text330.Text = "TextBox1"
        Me.Text330.Visible = False
        '
        'Text329
        '
        Me.Text329.Location = New System.Drawing.Point(566, 570)
        Me.Text329.Margin = New System.Windows.Forms.Padding(0)
        Me.Text329.Name = "Text329"
        Me.Text329.Size = New System.Drawing.Size(59, 22)
        Me.Text329.TabIndex = 16075
        Me.Text329.Text = "TextBox1"
        Me.Text329.Visible = False
        '
        'Text328
        '
        Me.Text328.Location = New System.Drawing.Point(558, 562)
        Me.Text328.Margin = New System.Windows.Forms.Padding(0)
        Me.Text328.Name = "Text328"
        Me.Text328.Size = New System.Drawing.Size(59, 22)
        Me.Text328.TabIndex = 16074
        Me.Text328.Text = "TextBox1"
        Me.Text328.Visible = False
        '
        'Text327
        '
        Me.Text327.Location = New System.Drawing.Point(550, 554)
        Me.Text327.Margin = New System.Windows.Forms.Padding(0)
        Me.Text327.Name = "Text327"
        Me.Text327.Size = New System.Drawing.Size(59, 22)
        Me.Text327.TabIndex = 16073
        Me.Text327.Text = "TextBox1"
        Me.Text327.Visible = False
        '
        'Text326
        '
        Me.Text326.Location = New System.Drawing.Point(542, 546)
        Me.Text326.Margin = New System.Windows.Forms.Padding(0)
        Me.Text326.Name = "Text326"
        Me.Text326.Size = New System.Drawing.Size(59, 22)
        Me.Text326.TabIndex = 16072
        Me.Text326.Text = "TextBox1"
        Me.Text326.Visible = False
        '
        'Text325
        '
        Me.Text325.Location = New System.Drawing.Point(534, 538)
        Me.Text325.Margin = New System.Windows.Forms.Padding(0)
        Me.Text325.Name = "Text325"
        Me.Text325.Size = New System.Drawing.Size(59, 22)
        Me.Text325.TabIndex = 16071
        Me.Text325.Text = "TextBox1"
        Me.Text325.Visible = False
        '
        'Text324
        '
        Me.Text324.Location = New System.Drawing.Point(526, 530)
        Me.Text324.Margin = New System.Windows.Forms.Padding(0)
        Me.Text324.Name = "Text324"
        Me.Text324.Size = New System.Drawing.Size(59, 22)
        Me.Text324.TabIndex = 16070
        Me.Text324.Text = "TextBox1"
        Me.Text324.Visible = False
        '
        'Text323
        '
        Me.Text323.Location = New System.Drawing.Point(518, 522)
        Me.Text323.Margin = New System.Windows.Forms.Padding(0)
        Me.Text323.Name = "Text323"
        Me.Text323.Size = New System.Drawing.Size(59, 22)
        Me.Text323.TabIndex = 16069
        Me.Text323.Text = "TextBox1"
        Me.Text323.Visible = False
        '
        'Text322
        '
        Me.Text322.Location = New System.Drawing.Point(510, 514)
        Me.Text322.Margin = New System.Windows.Forms.Padding(0)
        Me.Text322.Name = "Text322"
        Me.Text322.Size = New System.Drawing.Size(59, 22)
        Me.Text322.TabIndex = 16068
        Me.Text322.Text = "TextBox1"
        Me.Text322.Visible = False
        '
        'Text321
        '
        Me.Text321.Location = New System.Drawing.Point(502, 506)
        Me.Text321.Margin = New System.Windows.Forms.Padding(0)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(59, 22)
        Me.Text321.TabIndex = 16067
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'Text320
        '
        Me.Text320.Location = New System.Drawing.Point(494, 498)
        Me.Text320.Margin = New System.Windows.Forms.Padding(0)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(59, 22)
        Me.Text320.TabIndex = 16066
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text319
        '
        Me.Text319.Location = New System.Drawing.Point(486, 490)
        Me.Text319.Margin = New System.Windows.Forms.Padding(0)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(59, 22)
        Me.Text319.TabIndex = 16065
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text318
        '
        Me.Text318.Location = New System.Drawing.Point(478, 482)
        Me.Text318.Margin = New System.Windows.Forms.Padding(0)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(59, 22)
        Me.Text318.TabIndex = 16064
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text317
        '
        Me.Text317.Location = New System.Drawing.Point(470, 474)
        Me.Text317.Margin = New System.Windows.Forms.Padding(0)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 16063
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(462, 466)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 16062
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(454, 458)
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 16061
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text314
        '
        Me.Text314.Location = New System.Drawing.Point(446, 450)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 16060
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text313
        '
        Me.Text313.Location = New System.Drawing.Point(438, 442)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 16059
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text312
        '
        Me.Text312.Location = New System.Drawing.Point(430, 434)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 16058
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text311
        '
        Me.Text311.Location = New System.Drawing.Point(422, 426)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 16057
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text310
        '
        Me.Text310.Location = New System.Drawing.Point(414, 418)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 16056
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text39
        '
        Me.Text39.Location = New System.Drawing.Point(406, 410)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 16055
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text38
        '
        Me.Text38.Location = New System.Drawing.Point(398, 402)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 16054
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text37
        '
        Me.Text37.Location = New System.Drawing.Point(390, 394)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 16053
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text36
        '
        Me.Text36.Location = New System.Drawing.Point(382, 386)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 16052
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text35
        '
        Me.Text35.Location = New System.Drawing.Point(374, 378)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 16051
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text34
        '
        Me.Text34.Location = New System.Drawing.Point(366, 370)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 16050
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text33
        '
        Me.Text33.Location = New System.Drawing.Point(358, 362)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 16049
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text32
        '
        Me.Text32.Location = New System.Drawing.Point(350, 354)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 16048
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(342, 346)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 16047
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(454, 207)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 16046
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(5, 7)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 16045
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(-3, -1)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 16044
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(-11, -9)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 16043
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(709, 714)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 16042
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(701, 706)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 16041
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(693, 698)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 16040
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(685, 690)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 16039
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(677, 682)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 16038
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(669, 674)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 16037
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(661, 666)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 16036
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(653, 658)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 16035
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(645, 650)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 16034
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(637, 642)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 16033
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(629, 634)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 16032
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(621, 626)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 16031
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(613, 618)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 16030
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(605, 610)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 16029
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(597, 602)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 16028
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(589, 594)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 16027
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(581, 586)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 16026
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(573, 578)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 16025
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(565, 570)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 16024
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(557, 562)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 16023
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(549, 554)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 16022
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(541, 546)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 16021
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(533, 538)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 16020
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(525, 530)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 16019
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(517, 522)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 16018
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(509, 514)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 16017
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(501, 506)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 16016
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(493, 498)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 16015
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(485, 490)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 16014
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(477, 482)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 16013
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(469, 474)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 16012
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(461, 466)
    End Sub

End Class
