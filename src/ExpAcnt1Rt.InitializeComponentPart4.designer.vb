Partial Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.Text157.TabIndex = 16951
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(71, -86)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 16950
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(63, -94)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 16949
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(55, -102)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 16948
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(47, -110)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 16947
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(39, -118)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 16946
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(31, -126)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 16945
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(23, -134)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 16944
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(15, -142)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 16943
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(7, -150)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 16942
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(729, 573)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 16941
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(721, 565)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 16940
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(705, 549)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 16938
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(697, 541)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 16937
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(689, 533)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 16936
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(713, 557)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 16939
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(681, 525)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 16935
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(673, 517)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 16934
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(665, 509)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 16933
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(657, 501)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 16932
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(649, 493)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 16931
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(641, 485)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 16930
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(633, 477)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 16929
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(625, 469)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 16928
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(617, 461)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 16927
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(609, 453)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 16926
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(601, 445)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 16925
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(593, 437)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 16924
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(585, 429)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 16923
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(577, 421)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 16922
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(569, 413)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 16921
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(561, 405)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 16920
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(553, 397)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 16919
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(545, 389)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 16918
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(537, 381)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 16917
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(529, 373)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 16916
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(521, 365)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 16915
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(513, 357)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 16914
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(505, 349)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 16913
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(497, 341)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 16912
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(489, 333)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 16911
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(481, 325)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 16910
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(473, 317)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 16909
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(465, 309)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 16908
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(457, 301)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 16907
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(449, 293)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 16906
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(441, 285)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 16905
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(433, 277)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 16904
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(425, 269)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 16903
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(417, 261)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 16902
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(409, 253)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 16901
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(401, 245)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 16900
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(393, 237)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 16899
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(385, 229)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 16898
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(377, 221)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 16897
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(425, 266)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 17344
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(465, 306)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 17349
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(417, 258)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 17343
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(409, 250)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 17342
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(401, 242)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 17341
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(385, 226)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 17339
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(377, 218)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 17338
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(369, 210)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 17337
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(466, -144)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 17336
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(592, 439)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 17335
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(372, 224)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 17334
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(364, 216)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 17333
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(393, 234)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 17340
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(356, 208)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 17332
        Me.CmdOdQtSt1.Text = "CmdOdQtSta1"
        Me.CmdOdQtSt1.UseVisualStyleBackColor = True
        Me.CmdOdQtSt1.Visible = False
        '
        'FramIndex
        '
        Me.FramIndex.Controls.Add(Me.OptIndex4)
        Me.FramIndex.Controls.Add(Me.OptIndex3)
        Me.FramIndex.Controls.Add(Me.OptIndex2)
        Me.FramIndex.Controls.Add(Me.OptIndex1)
        Me.FramIndex.Controls.Add(Me.OptIndex0)
        Me.FramIndex.Location = New System.Drawing.Point(623, -87)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 17330
        Me.FramIndex.TabStop = False
        Me.FramIndex.Text = "FramIndex"
        Me.FramIndex.Visible = False
        '
        'FramDci
        '
        Me.FramDci.Controls.Add(Me.OptDci5)
        Me.FramDci.Controls.Add(Me.OptDci4)
        Me.FramDci.Controls.Add(Me.OptDci3)
        Me.FramDci.Controls.Add(Me.OptDci2)
        Me.FramDci.Controls.Add(Me.OptDci1)
        Me.FramDci.Controls.Add(Me.OptDci0)
        Me.FramDci.Location = New System.Drawing.Point(528, -95)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 17329
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
        '
        'FramNbr
        '
        Me.FramNbr.Controls.Add(Me.OptNbr21)
        Me.FramNbr.Controls.Add(Me.OptNbr18)
        Me.FramNbr.Controls.Add(Me.OptNbr20)
        Me.FramNbr.Controls.Add(Me.OptNbr19)
        Me.FramNbr.Controls.Add(Me.OptNbr17)
        Me.FramNbr.Controls.Add(Me.OptNbr16)
        Me.FramNbr.Controls.Add(Me.OptNbr15)
        Me.FramNbr.Controls.Add(Me.OptNbr14)
        Me.FramNbr.Controls.Add(Me.OptNbr13)
        Me.FramNbr.Controls.Add(Me.OptNbr12)
        Me.FramNbr.Controls.Add(Me.OptNbr11)
        Me.FramNbr.Controls.Add(Me.OptNbr10)
        Me.FramNbr.Controls.Add(Me.OptNbr9)
        Me.FramNbr.Controls.Add(Me.OptNbr8)
        Me.FramNbr.Controls.Add(Me.OptNbr7)
        Me.FramNbr.Controls.Add(Me.OptNbr6)
        Me.FramNbr.Controls.Add(Me.OptNbr5)
        Me.FramNbr.Controls.Add(Me.OptNbr4)
        Me.FramNbr.Controls.Add(Me.OptNbr3)
        Me.FramNbr.Controls.Add(Me.OptNbr2)
        Me.FramNbr.Controls.Add(Me.OptNbr1)
        Me.FramNbr.Controls.Add(Me.OptNbr0)
        Me.FramNbr.Location = New System.Drawing.Point(530, -36)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 17331
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
        '
        'CmdAray3
        '
        Me.CmdAray3.Location = New System.Drawing.Point(383, 226)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 17859
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(343, 110)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 17762
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(656, 499)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 17761
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(648, 491)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 17760
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(640, 483)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 17759
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(632, 475)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 17758
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(624, 467)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 17757
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(616, 459)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 17756
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(608, 451)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 17755
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(600, 443)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 17754
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(592, 435)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 17753
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(584, 427)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 17752
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(121, 301)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 17751
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(576, 419)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 17750
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(568, 411)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 17749
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(560, 403)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 17748
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(552, 395)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 17747
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(544, 387)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 17746
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(536, 379)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 17745
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(528, 371)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 17744
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(520, 363)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 17743
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(512, 355)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 17742
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(504, 347)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 17741
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(496, 339)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 17740
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(488, 331)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 17739
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(480, 323)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 17738
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(472, 315)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 17737
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(464, 307)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 17736
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(456, 299)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 17735
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(448, 291)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 17734
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(256, -45)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 17733
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(371, 219)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 17732
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(363, 211)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 17731
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(321, 84)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 17730
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(440, 283)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 17729
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(432, 275)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 17728
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(424, 267)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 17727
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(416, 259)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 17726
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(408, 251)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 17725
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(400, 243)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 17724
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(392, 235)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 17723
        Me.Text614.Text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(384, 227)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 17722
        Me.Text613.Text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(376, 219)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 17721
        Me.Text612.Text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(368, 211)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 17720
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
        Me.FramKind.Location = New System.Drawing.Point(529, -148)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 17328
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(63, -94)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 17327
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(55, -102)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 17326
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(47, -110)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 17325
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(39, -118)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 17324
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(31, -126)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 17323
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(584, 431)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 17322
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(576, 423)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 17321
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(568, 415)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 17320
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(560, 407)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 17319
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(552, 399)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 17318
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(544, 391)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 17317
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(536, 383)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 17316
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(528, 375)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 17315
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(520, 367)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 17314
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(512, 359)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 17313
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(504, 351)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 17312
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(496, 343)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 17311
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(488, 335)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 17310
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(480, 327)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 17309
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(472, 319)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 17308
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(464, 311)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 17307
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(456, 303)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 17306
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(448, 295)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 17305
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(440, 287)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 17304
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(432, 279)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 17303
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(424, 271)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 17302
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(416, 263)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 17301
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(408, 255)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 17300
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(400, 247)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 17299
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(392, 239)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 17298
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(384, 231)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 17297
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(376, 223)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 17296
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(368, 215)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 17295
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(360, 207)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 17294
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(385, 239)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 17293
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(377, 231)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 17292
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(369, 223)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 17291
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(361, 215)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 17290
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(353, 207)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 17289
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(389, -62)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 17288
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(393, -86)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 17287
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(230, -96)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 17286
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(243, -138)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 17285
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(318, 53)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 17284
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(315, 22)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 17283
        Me.TextF2.Text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(316, -8)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 17282
        Me.TextQtNo.Text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(315, -37)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 17281
        Me.TextPcnt.Text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(313, -66)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 17280
        Me.TxtCstm.Text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(313, -90)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 17279
        Me.TxtCnty.Text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(311, -115)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 17278
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(309, -138)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 17277
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(390, -37)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 17276
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(401, 128)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 17275
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(397, 111)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 17274
        Me.CmdPrt.Text = "CmdPrt"
        Me.CmdPrt.UseVisualStyleBackColor = True
        Me.CmdPrt.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(396, 85)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(63, 20)
        Me.CmdPict.TabIndex = 17273
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'CmdOdQtSt0
        '
        Me.CmdOdQtSt0.Location = New System.Drawing.Point(393, 63)
        Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 17272
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(393, 37)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 17271
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(389, 12)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 17270
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(389, -12)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 17269
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'ChkToDes
        '
        Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDes.AutoSize = True
        Me.ChkToDes.Location = New System.Drawing.Point(385, -109)
        Me.ChkToDes.Name = "ChkToDes"
        Me.ChkToDes.Size = New System.Drawing.Size(65, 22)
        Me.ChkToDes.TabIndex = 17268
        Me.ChkToDes.Text = "ChkToDes"
        Me.ChkToDes.UseVisualStyleBackColor = True
        Me.ChkToDes.Visible = False
        '
        'ChkToDbs
        '
        Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDbs.AutoSize = True
        Me.ChkToDbs.Location = New System.Drawing.Point(388, -136)
        Me.ChkToDbs.Name = "ChkToDbs"
        Me.ChkToDbs.Size = New System.Drawing.Size(66, 22)
        Me.ChkToDbs.TabIndex = 17267
        Me.ChkToDbs.Text = "ChkToDbs"
        Me.ChkToDbs.UseVisualStyleBackColor = True
        Me.ChkToDbs.Visible = False
        '
        'Text85
        '
        Me.Text85.Location = New System.Drawing.Point(7, -150)
        Me.Text85.Margin = New System.Windows.Forms.Padding(0)
        Me.Text85.Name = "Text85"
        Me.Text85.Size = New System.Drawing.Size(58, 22)
        Me.Text85.TabIndex = 17266
        Me.Text85.Text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(7, -150)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 17265
        Me.Text84.Text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(7, -150)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 17264
        Me.Text83.Text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(7, -150)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 17263
        Me.Text82.Text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(7, -150)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 17262
        Me.Text81.Text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(473, 175)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 17261
        Me.Text80.Text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(7, -150)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 17260
        Me.Text720.Text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(7, -150)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 17259
        Me.Text719.Text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(7, -150)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 17258
        Me.Text718.Text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(7, -150)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 17257
        Me.Text717.Text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(7, -150)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 17256
        Me.Text716.Text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(7, -150)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 17255
        Me.Text715.Text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(7, -150)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 17254
        Me.Text714.Text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(7, -150)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 17253
        Me.Text713.Text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(7, -150)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 17252
        Me.Text712.Text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(7, -150)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 17251
        Me.Text711.Text = "TextBox1"
        Me.Text711.Visible = False
        '
    End Sub
End Class
