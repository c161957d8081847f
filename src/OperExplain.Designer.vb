<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperExplain
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdStart = New System.Windows.Forms.Button()
        Me.CmdBack = New System.Windows.Forms.Button()
        Me.CmdReturn = New System.Windows.Forms.Button()
        Me.Cmd00 = New System.Windows.Forms.Button()
        Me.Cmd01 = New System.Windows.Forms.Button()
        Me.Cmd02 = New System.Windows.Forms.Button()
        Me.Cmd03 = New System.Windows.Forms.Button()
        Me.Cmd04 = New System.Windows.Forms.Button()
        Me.Cmd05 = New System.Windows.Forms.Button()
        Me.Cmd06 = New System.Windows.Forms.Button()
        Me.Cmd07 = New System.Windows.Forms.Button()
        Me.Cmd08 = New System.Windows.Forms.Button()
        Me.Cmd09 = New System.Windows.Forms.Button()
        Me.Cmd010 = New System.Windows.Forms.Button()
        Me.Cmd011 = New System.Windows.Forms.Button()
        Me.Cmd012 = New System.Windows.Forms.Button()
        Me.Cmd013 = New System.Windows.Forms.Button()
        Me.Cmd014 = New System.Windows.Forms.Button()
        Me.Cmd10 = New System.Windows.Forms.Button()
        Me.Cmd11 = New System.Windows.Forms.Button()
        Me.Cmd12 = New System.Windows.Forms.Button()
        Me.Cmd13 = New System.Windows.Forms.Button()
        Me.Cmd14 = New System.Windows.Forms.Button()
        Me.Cmd15 = New System.Windows.Forms.Button()
        Me.Cmd16 = New System.Windows.Forms.Button()
        Me.Cmd17 = New System.Windows.Forms.Button()
        Me.Cmd18 = New System.Windows.Forms.Button()
        Me.Cmd19 = New System.Windows.Forms.Button()
        Me.Cmd110 = New System.Windows.Forms.Button()
        Me.Cmd111 = New System.Windows.Forms.Button()
        Me.Cmd112 = New System.Windows.Forms.Button()
        Me.Cmd113 = New System.Windows.Forms.Button()
        Me.Cmd114 = New System.Windows.Forms.Button()
        Me.Cmd21 = New System.Windows.Forms.Button()
        Me.Cmd22 = New System.Windows.Forms.Button()
        Me.Cmd23 = New System.Windows.Forms.Button()
        Me.Cmd24 = New System.Windows.Forms.Button()
        Me.Cmd25 = New System.Windows.Forms.Button()
        Me.Cmd26 = New System.Windows.Forms.Button()
        Me.Cmd27 = New System.Windows.Forms.Button()
        Me.Cmd28 = New System.Windows.Forms.Button()
        Me.Cmd29 = New System.Windows.Forms.Button()
        Me.Cmd210 = New System.Windows.Forms.Button()
        Me.Cmd211 = New System.Windows.Forms.Button()
        Me.Cmd212 = New System.Windows.Forms.Button()
        Me.Cmd20 = New System.Windows.Forms.Button()
        Me.Cmd213 = New System.Windows.Forms.Button()
        Me.Cmd214 = New System.Windows.Forms.Button()
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'CmdStart
        '
        Me.CmdStart.Location = New System.Drawing.Point(374, 18)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(92, 25)
        Me.CmdStart.TabIndex = 5
        Me.CmdStart.Text = "CmdStart"
        Me.CmdStart.UseVisualStyleBackColor = True
        Me.CmdStart.Visible = False
        '
        'CmdBack
        '
        Me.CmdBack.Location = New System.Drawing.Point(376, 38)
        Me.CmdBack.Name = "CmdBack"
        Me.CmdBack.Size = New System.Drawing.Size(89, 26)
        Me.CmdBack.TabIndex = 6
        Me.CmdBack.Text = "CmdBack"
        Me.CmdBack.UseVisualStyleBackColor = True
        Me.CmdBack.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(379, 54)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(86, 28)
        Me.CmdReturn.TabIndex = 7
        Me.CmdReturn.Text = "CmdReturn"
        Me.CmdReturn.UseVisualStyleBackColor = True
        Me.CmdReturn.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(381, 77)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(83, 21)
        Me.Cmd00.TabIndex = 8
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(251, 220)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(83, 21)
        Me.Cmd01.TabIndex = 9
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(259, 228)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(83, 21)
        Me.Cmd02.TabIndex = 10
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(267, 236)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(83, 21)
        Me.Cmd03.TabIndex = 11
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(275, 244)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(83, 21)
        Me.Cmd04.TabIndex = 12
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(283, 252)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(83, 21)
        Me.Cmd05.TabIndex = 13
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(291, 260)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(83, 21)
        Me.Cmd06.TabIndex = 14
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(299, 268)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(83, 21)
        Me.Cmd07.TabIndex = 15
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(307, 276)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(83, 21)
        Me.Cmd08.TabIndex = 16
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(315, 284)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(83, 21)
        Me.Cmd09.TabIndex = 17
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(323, 292)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(83, 21)
        Me.Cmd010.TabIndex = 18
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd011
        '
        Me.Cmd011.Location = New System.Drawing.Point(331, 300)
        Me.Cmd011.Name = "Cmd011"
        Me.Cmd011.Size = New System.Drawing.Size(83, 21)
        Me.Cmd011.TabIndex = 19
        Me.Cmd011.Text = "Button1"
        Me.Cmd011.UseVisualStyleBackColor = True
        Me.Cmd011.Visible = False
        '
        'Cmd012
        '
        Me.Cmd012.Location = New System.Drawing.Point(339, 308)
        Me.Cmd012.Name = "Cmd012"
        Me.Cmd012.Size = New System.Drawing.Size(83, 21)
        Me.Cmd012.TabIndex = 20
        Me.Cmd012.Text = "Button1"
        Me.Cmd012.UseVisualStyleBackColor = True
        Me.Cmd012.Visible = False
        '
        'Cmd013
        '
        Me.Cmd013.Location = New System.Drawing.Point(347, 316)
        Me.Cmd013.Name = "Cmd013"
        Me.Cmd013.Size = New System.Drawing.Size(83, 21)
        Me.Cmd013.TabIndex = 21
        Me.Cmd013.Text = "Button1"
        Me.Cmd013.UseVisualStyleBackColor = True
        Me.Cmd013.Visible = False
        '
        'Cmd014
        '
        Me.Cmd014.Location = New System.Drawing.Point(355, 324)
        Me.Cmd014.Name = "Cmd014"
        Me.Cmd014.Size = New System.Drawing.Size(83, 21)
        Me.Cmd014.TabIndex = 22
        Me.Cmd014.Text = "Button1"
        Me.Cmd014.UseVisualStyleBackColor = True
        Me.Cmd014.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(380, 92)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(105, 24)
        Me.Cmd10.TabIndex = 23
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(240, 218)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(105, 24)
        Me.Cmd11.TabIndex = 24
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(248, 226)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(105, 24)
        Me.Cmd12.TabIndex = 25
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(256, 234)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(105, 24)
        Me.Cmd13.TabIndex = 26
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(264, 242)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(105, 24)
        Me.Cmd14.TabIndex = 27
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(272, 250)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(105, 24)
        Me.Cmd15.TabIndex = 28
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(280, 258)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(105, 24)
        Me.Cmd16.TabIndex = 29
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(288, 266)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(105, 24)
        Me.Cmd17.TabIndex = 30
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(296, 274)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(105, 24)
        Me.Cmd18.TabIndex = 31
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(304, 282)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(105, 24)
        Me.Cmd19.TabIndex = 32
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(312, 290)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(105, 24)
        Me.Cmd110.TabIndex = 33
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(320, 298)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(105, 24)
        Me.Cmd111.TabIndex = 34
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(328, 306)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(105, 24)
        Me.Cmd112.TabIndex = 35
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(336, 314)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(105, 24)
        Me.Cmd113.TabIndex = 36
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(344, 322)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(105, 24)
        Me.Cmd114.TabIndex = 37
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd21
        '
        Me.Cmd21.Location = New System.Drawing.Point(241, 218)
        Me.Cmd21.Name = "Cmd21"
        Me.Cmd21.Size = New System.Drawing.Size(102, 24)
        Me.Cmd21.TabIndex = 39
        Me.Cmd21.Text = "Button1"
        Me.Cmd21.UseVisualStyleBackColor = True
        Me.Cmd21.Visible = False
        '
        'Cmd22
        '
        Me.Cmd22.Location = New System.Drawing.Point(249, 226)
        Me.Cmd22.Name = "Cmd22"
        Me.Cmd22.Size = New System.Drawing.Size(102, 24)
        Me.Cmd22.TabIndex = 40
        Me.Cmd22.Text = "Button1"
        Me.Cmd22.UseVisualStyleBackColor = True
        Me.Cmd22.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(257, 234)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(102, 24)
        Me.Cmd23.TabIndex = 41
        Me.Cmd23.Text = "Button1"
        Me.Cmd23.UseVisualStyleBackColor = True
        Me.Cmd23.Visible = False
        '
        'Cmd24
        '
        Me.Cmd24.Location = New System.Drawing.Point(265, 242)
        Me.Cmd24.Name = "Cmd24"
        Me.Cmd24.Size = New System.Drawing.Size(102, 24)
        Me.Cmd24.TabIndex = 42
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(273, 250)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(102, 24)
        Me.Cmd25.TabIndex = 43
        Me.Cmd25.Text = "Button1"
        Me.Cmd25.UseVisualStyleBackColor = True
        Me.Cmd25.Visible = False
        '
        'Cmd26
        '
        Me.Cmd26.Location = New System.Drawing.Point(281, 258)
        Me.Cmd26.Name = "Cmd26"
        Me.Cmd26.Size = New System.Drawing.Size(102, 24)
        Me.Cmd26.TabIndex = 44
        Me.Cmd26.Text = "Button1"
        Me.Cmd26.UseVisualStyleBackColor = True
        Me.Cmd26.Visible = False
        '
        'Cmd27
        '
        Me.Cmd27.Location = New System.Drawing.Point(289, 266)
        Me.Cmd27.Name = "Cmd27"
        Me.Cmd27.Size = New System.Drawing.Size(102, 24)
        Me.Cmd27.TabIndex = 45
        Me.Cmd27.Text = "Button1"
        Me.Cmd27.UseVisualStyleBackColor = True
        Me.Cmd27.Visible = False
        '
        'Cmd28
        '
        Me.Cmd28.Location = New System.Drawing.Point(297, 274)
        Me.Cmd28.Name = "Cmd28"
        Me.Cmd28.Size = New System.Drawing.Size(102, 24)
        Me.Cmd28.TabIndex = 46
        Me.Cmd28.Text = "Button1"
        Me.Cmd28.UseVisualStyleBackColor = True
        Me.Cmd28.Visible = False
        '
        'Cmd29
        '
        Me.Cmd29.Location = New System.Drawing.Point(305, 282)
        Me.Cmd29.Name = "Cmd29"
        Me.Cmd29.Size = New System.Drawing.Size(102, 24)
        Me.Cmd29.TabIndex = 47
        Me.Cmd29.Text = "Button1"
        Me.Cmd29.UseVisualStyleBackColor = True
        Me.Cmd29.Visible = False
        '
        'Cmd210
        '
        Me.Cmd210.Location = New System.Drawing.Point(313, 290)
        Me.Cmd210.Name = "Cmd210"
        Me.Cmd210.Size = New System.Drawing.Size(102, 24)
        Me.Cmd210.TabIndex = 48
        Me.Cmd210.Text = "Button1"
        Me.Cmd210.UseVisualStyleBackColor = True
        Me.Cmd210.Visible = False
        '
        'Cmd211
        '
        Me.Cmd211.Location = New System.Drawing.Point(321, 298)
        Me.Cmd211.Name = "Cmd211"
        Me.Cmd211.Size = New System.Drawing.Size(102, 24)
        Me.Cmd211.TabIndex = 49
        Me.Cmd211.Text = "Button1"
        Me.Cmd211.UseVisualStyleBackColor = True
        Me.Cmd211.Visible = False
        '
        'Cmd212
        '
        Me.Cmd212.Location = New System.Drawing.Point(329, 306)
        Me.Cmd212.Name = "Cmd212"
        Me.Cmd212.Size = New System.Drawing.Size(102, 24)
        Me.Cmd212.TabIndex = 50
        Me.Cmd212.Text = "Button1"
        Me.Cmd212.UseVisualStyleBackColor = True
        Me.Cmd212.Visible = False
        '
        'Cmd20
        '
        Me.Cmd20.Location = New System.Drawing.Point(382, 110)
        Me.Cmd20.Name = "Cmd20"
        Me.Cmd20.Size = New System.Drawing.Size(102, 24)
        Me.Cmd20.TabIndex = 38
        Me.Cmd20.Text = "Cmd20"
        Me.Cmd20.UseVisualStyleBackColor = True
        Me.Cmd20.Visible = False
        '
        'Cmd213
        '
        Me.Cmd213.Location = New System.Drawing.Point(337, 314)
        Me.Cmd213.Name = "Cmd213"
        Me.Cmd213.Size = New System.Drawing.Size(102, 24)
        Me.Cmd213.TabIndex = 51
        Me.Cmd213.Text = "Button1"
        Me.Cmd213.UseVisualStyleBackColor = True
        Me.Cmd213.Visible = False
        '
        'Cmd214
        '
        Me.Cmd214.Location = New System.Drawing.Point(345, 322)
        Me.Cmd214.Name = "Cmd214"
        Me.Cmd214.Size = New System.Drawing.Size(102, 24)
        Me.Cmd214.TabIndex = 52
        Me.Cmd214.Text = "Button1"
        Me.Cmd214.UseVisualStyleBackColor = True
        Me.Cmd214.Visible = False
        '
        'Web1
        '
        Me.Web1.Location = New System.Drawing.Point(425, 145)
        Me.Web1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web1.Name = "Web1"
        Me.Web1.Size = New System.Drawing.Size(152, 99)
        Me.Web1.TabIndex = 53
        Me.Web1.Visible = False
        '
        'OperExplain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.Web1)
        Me.Controls.Add(Me.Cmd214)
        Me.Controls.Add(Me.Cmd213)
        Me.Controls.Add(Me.Cmd212)
        Me.Controls.Add(Me.Cmd211)
        Me.Controls.Add(Me.Cmd210)
        Me.Controls.Add(Me.Cmd29)
        Me.Controls.Add(Me.Cmd28)
        Me.Controls.Add(Me.Cmd27)
        Me.Controls.Add(Me.Cmd26)
        Me.Controls.Add(Me.Cmd25)
        Me.Controls.Add(Me.Cmd24)
        Me.Controls.Add(Me.Cmd23)
        Me.Controls.Add(Me.Cmd22)
        Me.Controls.Add(Me.Cmd21)
        Me.Controls.Add(Me.Cmd20)
        Me.Controls.Add(Me.Cmd114)
        Me.Controls.Add(Me.Cmd113)
        Me.Controls.Add(Me.Cmd112)
        Me.Controls.Add(Me.Cmd111)
        Me.Controls.Add(Me.Cmd110)
        Me.Controls.Add(Me.Cmd19)
        Me.Controls.Add(Me.Cmd18)
        Me.Controls.Add(Me.Cmd17)
        Me.Controls.Add(Me.Cmd16)
        Me.Controls.Add(Me.Cmd15)
        Me.Controls.Add(Me.Cmd14)
        Me.Controls.Add(Me.Cmd13)
        Me.Controls.Add(Me.Cmd12)
        Me.Controls.Add(Me.Cmd11)
        Me.Controls.Add(Me.Cmd10)
        Me.Controls.Add(Me.Cmd014)
        Me.Controls.Add(Me.Cmd013)
        Me.Controls.Add(Me.Cmd012)
        Me.Controls.Add(Me.Cmd011)
        Me.Controls.Add(Me.Cmd010)
        Me.Controls.Add(Me.Cmd09)
        Me.Controls.Add(Me.Cmd08)
        Me.Controls.Add(Me.Cmd07)
        Me.Controls.Add(Me.Cmd06)
        Me.Controls.Add(Me.Cmd05)
        Me.Controls.Add(Me.Cmd04)
        Me.Controls.Add(Me.Cmd03)
        Me.Controls.Add(Me.Cmd02)
        Me.Controls.Add(Me.Cmd01)
        Me.Controls.Add(Me.Cmd00)
        Me.Controls.Add(Me.CmdReturn)
        Me.Controls.Add(Me.CmdBack)
        Me.Controls.Add(Me.CmdStart)
        Me.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "OperExplain"
        Me.Text = "OperExplain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdStart As System.Windows.Forms.Button
    Friend WithEvents CmdBack As System.Windows.Forms.Button
    Friend WithEvents CmdReturn As System.Windows.Forms.Button
    Friend WithEvents Cmd00 As System.Windows.Forms.Button
    Friend WithEvents Cmd01 As System.Windows.Forms.Button
    Friend WithEvents Cmd02 As System.Windows.Forms.Button
    Friend WithEvents Cmd03 As System.Windows.Forms.Button
    Friend WithEvents Cmd04 As System.Windows.Forms.Button
    Friend WithEvents Cmd05 As System.Windows.Forms.Button
    Friend WithEvents Cmd06 As System.Windows.Forms.Button
    Friend WithEvents Cmd07 As System.Windows.Forms.Button
    Friend WithEvents Cmd08 As System.Windows.Forms.Button
    Friend WithEvents Cmd09 As System.Windows.Forms.Button
    Friend WithEvents Cmd010 As System.Windows.Forms.Button
    Friend WithEvents Cmd011 As System.Windows.Forms.Button
    Friend WithEvents Cmd012 As System.Windows.Forms.Button
    Friend WithEvents Cmd013 As System.Windows.Forms.Button
    Friend WithEvents Cmd014 As System.Windows.Forms.Button
    Friend WithEvents Cmd10 As System.Windows.Forms.Button
    Friend WithEvents Cmd11 As System.Windows.Forms.Button
    Friend WithEvents Cmd12 As System.Windows.Forms.Button
    Friend WithEvents Cmd13 As System.Windows.Forms.Button
    Friend WithEvents Cmd14 As System.Windows.Forms.Button
    Friend WithEvents Cmd15 As System.Windows.Forms.Button
    Friend WithEvents Cmd16 As System.Windows.Forms.Button
    Friend WithEvents Cmd17 As System.Windows.Forms.Button
    Friend WithEvents Cmd18 As System.Windows.Forms.Button
    Friend WithEvents Cmd19 As System.Windows.Forms.Button
    Friend WithEvents Cmd110 As System.Windows.Forms.Button
    Friend WithEvents Cmd111 As System.Windows.Forms.Button
    Friend WithEvents Cmd112 As System.Windows.Forms.Button
    Friend WithEvents Cmd113 As System.Windows.Forms.Button
    Friend WithEvents Cmd114 As System.Windows.Forms.Button
    Friend WithEvents Cmd21 As System.Windows.Forms.Button
    Friend WithEvents Cmd22 As System.Windows.Forms.Button
    Friend WithEvents Cmd23 As System.Windows.Forms.Button
    Friend WithEvents Cmd24 As System.Windows.Forms.Button
    Friend WithEvents Cmd25 As System.Windows.Forms.Button
    Friend WithEvents Cmd26 As System.Windows.Forms.Button
    Friend WithEvents Cmd27 As System.Windows.Forms.Button
    Friend WithEvents Cmd28 As System.Windows.Forms.Button
    Friend WithEvents Cmd29 As System.Windows.Forms.Button
    Friend WithEvents Cmd210 As System.Windows.Forms.Button
    Friend WithEvents Cmd211 As System.Windows.Forms.Button
    Friend WithEvents Cmd212 As System.Windows.Forms.Button
    Friend WithEvents Cmd20 As System.Windows.Forms.Button
    Friend WithEvents Cmd213 As System.Windows.Forms.Button
    Friend WithEvents Cmd214 As System.Windows.Forms.Button
    Friend WithEvents Web1 As System.Windows.Forms.WebBrowser
End Class
