Partial Class ExpStat
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 16750
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(622, 624)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 16749
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(614, 616)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 16748
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(606, 608)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 16747
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(598, 600)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 16746
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(590, 592)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 16745
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(582, 584)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 16744
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(574, 576)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 16743
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(566, 568)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 16742
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(103, 442)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 16741
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(558, 560)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 16740
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(550, 552)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 16739
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(542, 544)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 16738
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(534, 536)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 16737
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(526, 528)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 16736
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(518, 520)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 16735
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(510, 512)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 16734
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(502, 504)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 16733
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(494, 496)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 16732
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(486, 488)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 16731
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(478, 480)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 16730
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(470, 472)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 16729
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(462, 464)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 16728
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(454, 456)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 16727
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(446, 448)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 16726
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(438, 440)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 16725
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(430, 432)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 16724
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(238, 96)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16723
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(353, 360)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 16722
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(345, 352)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 16721
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(303, 225)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 16720
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(422, 424)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 16719
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(414, 416)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 16718
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(406, 408)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 16717
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(398, 400)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 16716
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(390, 392)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 16715
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(382, 384)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 16714
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(374, 376)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 16713
        Me.Text614.Text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(366, 368)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 16712
        Me.Text613.Text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(358, 360)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 16711
        Me.Text612.Text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(350, 352)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 16710
        Me.TextB611.Text = "TextBox1"
        Me.TextB611.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(511, -7)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 16318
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
        Me.Optkind4.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind3.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind0.Size = New System.Drawing.Size(71, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(45, 47)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 16317
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(37, 39)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 16316
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(29, 31)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 16315
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(21, 23)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 16314
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(13, 15)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 16313
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(566, 572)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 16312
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(558, 564)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 16311
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(550, 556)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 16310
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(542, 548)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 16309
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(534, 540)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 16308
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(526, 532)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 16307
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(518, 524)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 16306
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(510, 516)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 16305
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(502, 508)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 16304
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(494, 500)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 16303
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(486, 492)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 16302
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(478, 484)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 16301
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(470, 476)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 16300
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(462, 468)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 16299
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(454, 460)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 16298
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(446, 452)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 16297
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(438, 444)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 16296
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(430, 436)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 16295
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(422, 428)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 16294
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(414, 420)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 16293
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(406, 412)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 16292
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(398, 404)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 16291
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(390, 396)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 16290
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(382, 388)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 16289
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(374, 380)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 16288
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(366, 372)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 16287
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(358, 364)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 16286
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(350, 356)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 16285
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(342, 348)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 16284
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(367, 380)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 16283
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(359, 372)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 16282
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(351, 364)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 16281
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(343, 356)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 16280
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(335, 348)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 16279
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(371, 79)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 16278
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(375, 55)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 16277
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(212, 45)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 16276
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(225, 3)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 16275
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(300, 194)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 16274
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(297, 163)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 16273
        Me.TextF2.Text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(298, 133)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 16272
        Me.TextQtNo.Text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(297, 104)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 16271
        Me.TextPcnt.Text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(295, 75)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 16270
        Me.TxtCstm.Text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(295, 51)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 16269
        Me.TxtCnty.Text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(293, 26)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 16268
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(291, 3)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 16267
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(372, 104)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 16266
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(383, 269)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 16265
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(379, 252)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 16264
        Me.CmdPrt.Text = "CmdPrt"
        Me.CmdPrt.UseVisualStyleBackColor = True
        Me.CmdPrt.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(378, 226)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(63, 20)
        Me.CmdPict.TabIndex = 16263
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'CmdOdQtSt0
        '
        Me.CmdOdQtSt0.Location = New System.Drawing.Point(375, 204)
        Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 16262
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(375, 178)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 16261
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(371, 153)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 16260
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(371, 129)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 16259
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'ChkToDes
        '
        Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDes.AutoSize = True
        Me.ChkToDes.Location = New System.Drawing.Point(367, 32)
        Me.ChkToDes.Name = "ChkToDes"
        Me.ChkToDes.Size = New System.Drawing.Size(63, 22)
        Me.ChkToDes.TabIndex = 16258
        Me.ChkToDes.Text = "ChkToDes"
        Me.ChkToDes.UseVisualStyleBackColor = True
        Me.ChkToDes.Visible = False
        '
        'ChkToDbs
        '
        Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDbs.AutoSize = True
        Me.ChkToDbs.Location = New System.Drawing.Point(370, 5)
        Me.ChkToDbs.Name = "ChkToDbs"
        Me.ChkToDbs.Size = New System.Drawing.Size(63, 22)
        Me.ChkToDbs.TabIndex = 16257
        Me.ChkToDbs.Text = "ChkToDbs"
        Me.ChkToDbs.UseVisualStyleBackColor = True
        Me.ChkToDbs.Visible = False
        '
        'Text85
        '
        Me.Text85.Location = New System.Drawing.Point(-11, -9)
        Me.Text85.Margin = New System.Windows.Forms.Padding(0)
        Me.Text85.Name = "Text85"
        Me.Text85.Size = New System.Drawing.Size(58, 22)
        Me.Text85.TabIndex = 16256
        Me.Text85.Text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(-11, -9)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 16255
        Me.Text84.Text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(-11, -9)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 16254
        Me.Text83.Text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(-11, -9)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 16253
        Me.Text82.Text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(-11, -9)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 16252
        Me.Text81.Text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(455, 316)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 16251
        Me.Text80.Text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(-11, -9)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 16250
        Me.Text720.Text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(-11, -9)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 16249
        Me.Text719.Text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(-11, -9)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 16248
        Me.Text718.Text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(-11, -9)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 16247
        Me.Text717.Text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(-11, -9)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 16246
        Me.Text716.Text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(-11, -9)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 16245
        Me.Text715.Text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(-11, -9)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 16244
        Me.Text714.Text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(-11, -9)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 16243
        Me.Text713.Text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(-11, -9)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 16242
        Me.Text712.Text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(-11, -9)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 16241
        Me.Text711.Text = "TextBox1"
        Me.Text711.Visible = False
        '
        'Text710
        '
        Me.Text710.Location = New System.Drawing.Point(-11, -9)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 16240
        Me.Text710.Text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(-11, -9)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 16239
        Me.Text79.Text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(-11, -9)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 16238
        Me.Text78.Text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(-11, -9)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 16237
        Me.Text77.Text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(-11, -9)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 16236
        Me.Text76.Text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(-11, -9)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 16235
        Me.Text75.Text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(-11, -9)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 16234
        Me.Text74.Text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(-11, -9)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 16233
        Me.Text73.Text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(-11, -9)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 16232
        Me.Text72.Text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(-11, -9)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 16231
        Me.Text71.Text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(457, 295)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 16230
        Me.Text70.Text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(-11, -9)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
        Me.Text610.Name = "Text610"
        Me.Text610.Size = New System.Drawing.Size(58, 22)
        Me.Text610.TabIndex = 16229
        Me.Text610.Text = "TextBox1"
        Me.Text610.Visible = False
        '
        'Text69
        '
        Me.Text69.Location = New System.Drawing.Point(-11, -9)
        Me.Text69.Margin = New System.Windows.Forms.Padding(0)
        Me.Text69.Name = "Text69"
        Me.Text69.Size = New System.Drawing.Size(58, 22)
        Me.Text69.TabIndex = 16228
        Me.Text69.Text = "TextBox1"
        Me.Text69.Visible = False
        '
        'Text68
        '
        Me.Text68.Location = New System.Drawing.Point(709, 711)
        Me.Text68.Margin = New System.Windows.Forms.Padding(0)
        Me.Text68.Name = "Text68"
        Me.Text68.Size = New System.Drawing.Size(58, 22)
        Me.Text68.TabIndex = 16227
        Me.Text68.Text = "TextBox1"
        Me.Text68.Visible = False
        '
        'Text67
        '
        Me.Text67.Location = New System.Drawing.Point(701, 703)
        Me.Text67.Margin = New System.Windows.Forms.Padding(0)
        Me.Text67.Name = "Text67"
        Me.Text67.Size = New System.Drawing.Size(58, 22)
        Me.Text67.TabIndex = 16226
        Me.Text67.Text = "TextBox1"
        Me.Text67.Visible = False
        '
        'Text66
        '
        Me.Text66.Location = New System.Drawing.Point(693, 695)
        Me.Text66.Margin = New System.Windows.Forms.Padding(0)
        Me.Text66.Name = "Text66"
        Me.Text66.Size = New System.Drawing.Size(58, 22)
        Me.Text66.TabIndex = 16225
        Me.Text66.Text = "TextBox1"
        Me.Text66.Visible = False
        '
        'Text65
        '
        Me.Text65.Location = New System.Drawing.Point(685, 687)
        Me.Text65.Margin = New System.Windows.Forms.Padding(0)
        Me.Text65.Name = "Text65"
        Me.Text65.Size = New System.Drawing.Size(58, 22)
        Me.Text65.TabIndex = 16224
        Me.Text65.Text = "TextBox1"
        Me.Text65.Visible = False
        '
        'Text64
        '
        Me.Text64.Location = New System.Drawing.Point(677, 679)
        Me.Text64.Margin = New System.Windows.Forms.Padding(0)
        Me.Text64.Name = "Text64"
        Me.Text64.Size = New System.Drawing.Size(58, 22)
        Me.Text64.TabIndex = 16223
        Me.Text64.Text = "TextBox1"
        Me.Text64.Visible = False
        '
        'Text63
        '
        Me.Text63.Location = New System.Drawing.Point(669, 671)
        Me.Text63.Margin = New System.Windows.Forms.Padding(0)
        Me.Text63.Name = "Text63"
        Me.Text63.Size = New System.Drawing.Size(58, 22)
        Me.Text63.TabIndex = 16222
        Me.Text63.Text = "TextBox1"
        Me.Text63.Visible = False
        '
        'Text62
        '
        Me.Text62.Location = New System.Drawing.Point(661, 663)
        Me.Text62.Margin = New System.Windows.Forms.Padding(0)
        Me.Text62.Name = "Text62"
        Me.Text62.Size = New System.Drawing.Size(58, 22)
        Me.Text62.TabIndex = 16221
        Me.Text62.Text = "TextBox1"
        Me.Text62.Visible = False
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(653, 655)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 16220
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(457, 274)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 16219
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(645, 647)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 16218
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(637, 639)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 16217
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(629, 631)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 16216
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(621, 623)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 16215
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(613, 615)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 16214
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(605, 607)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 16213
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(597, 599)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 16212
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(589, 591)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 16211
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(581, 583)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 16210
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(573, 575)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 16209
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(565, 567)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 16208
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(557, 559)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 16207
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(549, 551)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 16206
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(541, 543)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 16205
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(533, 535)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 16204
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(525, 527)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 16203
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(517, 519)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 16202
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(509, 511)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 16201
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(501, 503)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 16200
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(493, 495)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 16199
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(459, 250)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 16198
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(485, 487)
        Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(58, 22)
        Me.Text4110.TabIndex = 16197
        Me.Text4110.Text = "TextBox1"
        Me.Text4110.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(477, 479)
        Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(58, 22)
        Me.Text4109.TabIndex = 16196
        Me.Text4109.Text = "TextBox1"
        Me.Text4109.Visible = False
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(469, 471)
        Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(58, 22)
        Me.Text4108.TabIndex = 16195
        Me.Text4108.Text = "TextBox1"
        Me.Text4108.Visible = False
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(461, 463)
        Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(58, 22)
        Me.Text4107.TabIndex = 16194
        Me.Text4107.Text = "TextBox1"
        Me.Text4107.Visible = False
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(453, 455)
        Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(58, 22)
        Me.Text4106.TabIndex = 16193
        Me.Text4106.Text = "TextBox1"
        Me.Text4106.Visible = False
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(445, 447)
        Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(58, 22)
        Me.Text4105.TabIndex = 16192
        Me.Text4105.Text = "TextBox1"
        Me.Text4105.Visible = False
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(437, 439)
        Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(58, 22)
        Me.Text4104.TabIndex = 16191
        Me.Text4104.Text = "TextBox1"
        Me.Text4104.Visible = False
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(429, 431)
        Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(58, 22)
        Me.Text4103.TabIndex = 16190
        Me.Text4103.Text = "TextBox1"
        Me.Text4103.Visible = False
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(421, 423)
        Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(58, 22)
        Me.Text4102.TabIndex = 16189
        Me.Text4102.Text = "TextBox1"
        Me.Text4102.Visible = False
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(413, 415)
        Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(58, 22)
        Me.Text4101.TabIndex = 16188
        Me.Text4101.Text = "TextBox1"
        Me.Text4101.Visible = False
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(405, 407)
        Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(58, 22)
        Me.Text4100.TabIndex = 16187
        Me.Text4100.Text = "TextBox1"
        Me.Text4100.Visible = False
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(397, 399)
        Me.Text499.Margin = New System.Windows.Forms.Padding(0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(58, 22)
        Me.Text499.TabIndex = 16186
        Me.Text499.Text = "TextBox1"
        Me.Text499.Visible = False
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(389, 391)
        Me.Text498.Margin = New System.Windows.Forms.Padding(0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(58, 22)
        Me.Text498.TabIndex = 16185
        Me.Text498.Text = "TextBox1"
        Me.Text498.Visible = False
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(381, 383)
        Me.Text497.Margin = New System.Windows.Forms.Padding(0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(58, 22)
        Me.Text497.TabIndex = 16184
        Me.Text497.Text = "TextBox1"
        Me.Text497.Visible = False
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(373, 375)
        Me.Text496.Margin = New System.Windows.Forms.Padding(0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(58, 22)
        Me.Text496.TabIndex = 16183
        Me.Text496.Text = "TextBox1"
        Me.Text496.Visible = False
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(365, 367)
        Me.Text495.Margin = New System.Windows.Forms.Padding(0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(58, 22)
        Me.Text495.TabIndex = 16182
        Me.Text495.Text = "TextBox1"
        Me.Text495.Visible = False
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(357, 359)
        Me.Text494.Margin = New System.Windows.Forms.Padding(0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(58, 22)
        Me.Text494.TabIndex = 16181
        Me.Text494.Text = "TextBox1"
        Me.Text494.Visible = False
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(349, 351)
        Me.Text493.Margin = New System.Windows.Forms.Padding(0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(58, 22)
        Me.Text493.TabIndex = 16180
        Me.Text493.Text = "TextBox1"
        Me.Text493.Visible = False
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(341, 343)
        Me.Text492.Margin = New System.Windows.Forms.Padding(0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(58, 22)
        Me.Text492.TabIndex = 16179
        Me.Text492.Text = "TextBox1"
        Me.Text492.Visible = False
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(333, 335)
        Me.Text491.Margin = New System.Windows.Forms.Padding(0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(58, 22)
        Me.Text491.TabIndex = 16178
        Me.Text491.Text = "TextBox1"
        Me.Text491.Visible = False
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(325, 327)
        Me.Text490.Margin = New System.Windows.Forms.Padding(0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(58, 22)
        Me.Text490.TabIndex = 16177
        Me.Text490.Text = "TextBox1"
        Me.Text490.Visible = False
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(317, 319)
        Me.Text489.Margin = New System.Windows.Forms.Padding(0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(58, 22)
        Me.Text489.TabIndex = 16176
        Me.Text489.Text = "TextBox1"
        Me.Text489.Visible = False
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(309, 311)
        Me.Text488.Margin = New System.Windows.Forms.Padding(0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(58, 22)
        Me.Text488.TabIndex = 16175
        Me.Text488.Text = "TextBox1"
        Me.Text488.Visible = False
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(301, 303)
        Me.Text487.Margin = New System.Windows.Forms.Padding(0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(58, 22)
        Me.Text487.TabIndex = 16174
        Me.Text487.Text = "TextBox1"
        Me.Text487.Visible = False
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(293, 295)
        Me.Text486.Margin = New System.Windows.Forms.Padding(0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(58, 22)
        Me.Text486.TabIndex = 16173
        Me.Text486.Text = "TextBox1"
        Me.Text486.Visible = False
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(285, 287)
        Me.Text485.Margin = New System.Windows.Forms.Padding(0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(58, 22)
        Me.Text485.TabIndex = 16172
        Me.Text485.Text = "TextBox1"
        Me.Text485.Visible = False
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(277, 279)
        Me.Text484.Margin = New System.Windows.Forms.Padding(0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(58, 22)
        Me.Text484.TabIndex = 16171
        Me.Text484.Text = "TextBox1"
        Me.Text484.Visible = False
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(229, 231)
        Me.Text478.Margin = New System.Windows.Forms.Padding(0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(58, 22)
        Me.Text478.TabIndex = 16165
        Me.Text478.Text = "TextBox1"
        Me.Text478.Visible = False
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(221, 223)
        Me.Text477.Margin = New System.Windows.Forms.Padding(0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(58, 22)
        Me.Text477.TabIndex = 16164
        Me.Text477.Text = "TextBox1"
        Me.Text477.Visible = False
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(213, 215)
        Me.Text476.Margin = New System.Windows.Forms.Padding(0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(58, 22)
        Me.Text476.TabIndex = 16163
        Me.Text476.Text = "TextBox1"
        Me.Text476.Visible = False
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(205, 207)
        Me.Text475.Margin = New System.Windows.Forms.Padding(0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(58, 22)
        Me.Text475.TabIndex = 16162
        Me.Text475.Text = "TextBox1"
        Me.Text475.Visible = False
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(189, 191)
        Me.Text473.Margin = New System.Windows.Forms.Padding(0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(58, 22)
        Me.Text473.TabIndex = 16160
        Me.Text473.Text = "TextBox1"
        Me.Text473.Visible = False
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(181, 183)
        Me.Text472.Margin = New System.Windows.Forms.Padding(0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(58, 22)
        Me.Text472.TabIndex = 16159
        Me.Text472.Text = "TextBox1"
        Me.Text472.Visible = False
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(173, 175)
        Me.Text471.Margin = New System.Windows.Forms.Padding(0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(58, 22)
        Me.Text471.TabIndex = 16158
        Me.Text471.Text = "TextBox1"
        Me.Text471.Visible = False
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(269, 271)
        Me.Text483.Margin = New System.Windows.Forms.Padding(0)
    End Sub

End Class
