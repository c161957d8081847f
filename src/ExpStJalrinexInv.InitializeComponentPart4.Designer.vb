Partial Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    'Diese Methode darf nicht mit dem Code-Editor geändert werden.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.Cmd115.Location = New System.Drawing.Point(526, 532)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 15264
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(518, 524)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 15263
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(510, 516)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 15262
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(502, 508)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 15261
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(494, 500)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 15260
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(486, 492)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 15259
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(478, 484)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 15258
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(470, 476)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 15257
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(462, 468)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 15256
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(454, 460)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 15255
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(446, 452)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 15254
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(438, 444)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 15253
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(430, 436)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 15252
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(422, 428)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 15251
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(414, 420)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 15250
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(406, 412)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 15249
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(398, 404)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 15248
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(390, 396)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 15247
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(382, 388)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 15246
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(374, 380)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 15245
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(366, 372)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 15244
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(358, 364)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 15243
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(350, 356)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 15242
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(342, 348)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 15241
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(367, 380)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 15240
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(359, 372)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 15239
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(351, 364)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 15238
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(343, 356)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 15237
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(335, 348)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 15236
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(371, 79)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 15235
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(375, 55)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 15234
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(212, 45)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 15233
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(225, 3)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 15232
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(300, 194)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 15231
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(297, 163)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 15230
        Me.TextF2.Text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(298, 133)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 15229
        Me.TextQtNo.Text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(297, 104)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 15228
        Me.TextPcnt.Text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(295, 75)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 15227
        Me.TxtCstm.Text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(295, 51)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 15226
        Me.TxtCnty.Text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(293, 26)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 15225
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(291, 3)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 15224
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(372, 104)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 15223
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(383, 269)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 15222
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(379, 252)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 15221
        Me.CmdPrt.Text = "CmdPrt"
        Me.CmdPrt.UseVisualStyleBackColor = True
        Me.CmdPrt.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(378, 226)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(63, 20)
        Me.CmdPict.TabIndex = 15220
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'CmdOdQtSt0
        '
        Me.CmdOdQtSt0.Location = New System.Drawing.Point(375, 204)
        Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 15219
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(375, 178)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 15218
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(371, 153)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 15217
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(371, 129)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 15216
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
        Me.ChkToDes.TabIndex = 15215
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
        Me.ChkToDbs.TabIndex = 15214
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
        Me.Text85.TabIndex = 15213
        Me.Text85.Text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(-11, -9)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 15212
        Me.Text84.Text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(-11, -9)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 15211
        Me.Text83.Text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(-11, -9)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 15210
        Me.Text82.Text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(-11, -9)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 15209
        Me.Text81.Text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(455, 316)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 15208
        Me.Text80.Text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(-11, -9)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 15207
        Me.Text720.Text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(-11, -9)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 15206
        Me.Text719.Text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(-11, -9)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 15205
        Me.Text718.Text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(-11, -9)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 15204
        Me.Text717.Text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(-11, -9)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 15203
        Me.Text716.Text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(-11, -9)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 15202
        Me.Text715.Text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(-11, -9)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 15201
        Me.Text714.Text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(-11, -9)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 15200
        Me.Text713.Text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(-11, -9)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 15199
        Me.Text712.Text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(-11, -9)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 15198
        Me.Text711.Text = "TextBox1"
        Me.Text711.Visible = False
        '
        'Text710
        '
        Me.Text710.Location = New System.Drawing.Point(-11, -9)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 15197
        Me.Text710.Text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(-11, -9)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 15196
        Me.Text79.Text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(-11, -9)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 15195
        Me.Text78.Text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(-11, -9)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 15194
        Me.Text77.Text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(-11, -9)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 15193
        Me.Text76.Text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(-11, -9)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 15192
        Me.Text75.Text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(-11, -9)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 15191
        Me.Text74.Text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(-11, -9)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 15190
        Me.Text73.Text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(-11, -9)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 15189
        Me.Text72.Text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(-11, -9)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 15188
        Me.Text71.Text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(457, 295)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 15187
        Me.Text70.Text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(-11, -9)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
        Me.Text610.Name = "Text610"
        Me.Text610.Size = New System.Drawing.Size(58, 22)
        Me.Text610.TabIndex = 15186
        Me.Text610.Text = "TextBox1"
        Me.Text610.Visible = False
        '
        'Text69
        '
        Me.Text69.Location = New System.Drawing.Point(-11, -9)
        Me.Text69.Margin = New System.Windows.Forms.Padding(0)
        Me.Text69.Name = "Text69"
        Me.Text69.Size = New System.Drawing.Size(58, 22)
        Me.Text69.TabIndex = 15185
        Me.Text69.Text = "TextBox1"
        Me.Text69.Visible = False
        '
        'Text67
        '
        Me.Text67.Location = New System.Drawing.Point(701, 703)
        Me.Text67.Margin = New System.Windows.Forms.Padding(0)
        Me.Text67.Name = "Text67"
        Me.Text67.Size = New System.Drawing.Size(58, 22)
        Me.Text67.TabIndex = 15183
        Me.Text67.Text = "TextBox1"
        Me.Text67.Visible = False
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
        'OptDpt1
        '
        Me.OptDpt1.AutoSize = True
        Me.OptDpt1.Location = New System.Drawing.Point(8, 35)
        Me.OptDpt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt1.Name = "OptDpt1"
        Me.OptDpt1.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt1.TabIndex = 1
        Me.OptDpt1.TabStop = True
        Me.OptDpt1.Text = "RadioButton1"
        Me.OptDpt1.UseVisualStyleBackColor = True
        Me.OptDpt1.Visible = False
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
        'Text68
        '
        Me.Text68.Location = New System.Drawing.Point(709, 711)
        Me.Text68.Margin = New System.Windows.Forms.Padding(0)
        Me.Text68.Name = "Text68"
        Me.Text68.Size = New System.Drawing.Size(58, 22)
        Me.Text68.TabIndex = 15184
        Me.Text68.Text = "TextBox1"
        Me.Text68.Visible = False
        '
        'Text66
        '
        Me.Text66.Location = New System.Drawing.Point(693, 695)
        Me.Text66.Margin = New System.Windows.Forms.Padding(0)
        Me.Text66.Name = "Text66"
        Me.Text66.Size = New System.Drawing.Size(58, 22)
        Me.Text66.TabIndex = 15182
        Me.Text66.Text = "TextBox1"
        Me.Text66.Visible = False
        '
        'Text65
        '
        Me.Text65.Location = New System.Drawing.Point(685, 687)
        Me.Text65.Margin = New System.Windows.Forms.Padding(0)
        Me.Text65.Name = "Text65"
        Me.Text65.Size = New System.Drawing.Size(58, 22)
        Me.Text65.TabIndex = 15181
        Me.Text65.Text = "TextBox1"
        Me.Text65.Visible = False
        '
        'Text64
        '
        Me.Text64.Location = New System.Drawing.Point(677, 679)
        Me.Text64.Margin = New System.Windows.Forms.Padding(0)
        Me.Text64.Name = "Text64"
        Me.Text64.Size = New System.Drawing.Size(58, 22)
        Me.Text64.TabIndex = 15180
        Me.Text64.Text = "TextBox1"
        Me.Text64.Visible = False
        '
        'Text63
        '
        Me.Text63.Location = New System.Drawing.Point(669, 671)
        Me.Text63.Margin = New System.Windows.Forms.Padding(0)
        Me.Text63.Name = "Text63"
        Me.Text63.Size = New System.Drawing.Size(58, 22)
        Me.Text63.TabIndex = 15179
        Me.Text63.Text = "TextBox1"
        Me.Text63.Visible = False
        '
        'Text62
        '
        Me.Text62.Location = New System.Drawing.Point(661, 663)
        Me.Text62.Margin = New System.Windows.Forms.Padding(0)
        Me.Text62.Name = "Text62"
        Me.Text62.Size = New System.Drawing.Size(58, 22)
        Me.Text62.TabIndex = 15178
        Me.Text62.Text = "TextBox1"
        Me.Text62.Visible = False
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
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(357, 359)
        Me.Text494.Margin = New System.Windows.Forms.Padding(0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(58, 22)
        Me.Text494.TabIndex = 15138
        Me.Text494.Text = "TextBox1"
        Me.Text494.Visible = False
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(293, 295)
        Me.Text486.Margin = New System.Windows.Forms.Padding(0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(58, 22)
        Me.Text486.TabIndex = 15130
        Me.Text486.Text = "TextBox1"
        Me.Text486.Visible = False
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(285, 287)
        Me.Text485.Margin = New System.Windows.Forms.Padding(0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(58, 22)
        Me.Text485.TabIndex = 15129
        Me.Text485.Text = "TextBox1"
        Me.Text485.Visible = False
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
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(349, 351)
        Me.Text493.Margin = New System.Windows.Forms.Padding(0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(58, 22)
        Me.Text493.TabIndex = 15137
        Me.Text493.Text = "TextBox1"
        Me.Text493.Visible = False
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(325, 327)
        Me.Text490.Margin = New System.Windows.Forms.Padding(0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(58, 22)
        Me.Text490.TabIndex = 15134
        Me.Text490.Text = "TextBox1"
        Me.Text490.Visible = False
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(317, 319)
        Me.Text489.Margin = New System.Windows.Forms.Padding(0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(58, 22)
        Me.Text489.TabIndex = 15133
        Me.Text489.Text = "TextBox1"
        Me.Text489.Visible = False
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(309, 311)
        Me.Text488.Margin = New System.Windows.Forms.Padding(0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(58, 22)
        Me.Text488.TabIndex = 15132
        Me.Text488.Text = "TextBox1"
        Me.Text488.Visible = False
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(301, 303)
        Me.Text487.Margin = New System.Windows.Forms.Padding(0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(58, 22)
        Me.Text487.TabIndex = 15131
        Me.Text487.Text = "TextBox1"
        Me.Text487.Visible = False
        '
        'OptStdPk
        '
        Me.OptStdPk.AutoSize = True
        Me.OptStdPk.Location = New System.Drawing.Point(17, 11)
        Me.OptStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStdPk.Name = "OptStdPk"
        Me.OptStdPk.Size = New System.Drawing.Size(71, 16)
        Me.OptStdPk.TabIndex = 0
        Me.OptStdPk.TabStop = True
        Me.OptStdPk.Text = "OptStdPk"
        Me.OptStdPk.UseVisualStyleBackColor = True
        Me.OptStdPk.Visible = False
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(333, 335)
        Me.Text491.Margin = New System.Windows.Forms.Padding(0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(58, 22)
        Me.Text491.TabIndex = 15135
        Me.Text491.Text = "TextBox1"
        Me.Text491.Visible = False
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(653, 655)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 15177
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(457, 274)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 15176
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(645, 647)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 15175
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(637, 639)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 15174
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(629, 631)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 15173
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(621, 623)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 15172
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(613, 615)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 15171
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(605, 607)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 15170
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(597, 599)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 15169
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(589, 591)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 15168
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(581, 583)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 15167
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(573, 575)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 15166
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(565, 567)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 15165
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(557, 559)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 15164
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(549, 551)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 15163
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(541, 543)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 15162
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(533, 535)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 15161
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(525, 527)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 15160
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(517, 519)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 15159
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(509, 511)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 15158
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(501, 503)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 15157
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(493, 495)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 15156
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(459, 250)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 15155
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(485, 487)
        Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(58, 22)
        Me.Text4110.TabIndex = 15154
        Me.Text4110.Text = "TextBox1"
        Me.Text4110.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(477, 479)
        Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(58, 22)
        Me.Text4109.TabIndex = 15153
        Me.Text4109.Text = "TextBox1"
        Me.Text4109.Visible = False
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(469, 471)
        Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(58, 22)
        Me.Text4108.TabIndex = 15152
        Me.Text4108.Text = "TextBox1"
        Me.Text4108.Visible = False
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(461, 463)
        Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(58, 22)
        Me.Text4107.TabIndex = 15151
        Me.Text4107.Text = "TextBox1"
        Me.Text4107.Visible = False
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(453, 455)
        Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(58, 22)
        Me.Text4106.TabIndex = 15150
        Me.Text4106.Text = "TextBox1"
        Me.Text4106.Visible = False
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(445, 447)
        Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(58, 22)
        Me.Text4105.TabIndex = 15149
        Me.Text4105.Text = "TextBox1"
        Me.Text4105.Visible = False
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(437, 439)
        Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(58, 22)
        Me.Text4104.TabIndex = 15148
        Me.Text4104.Text = "TextBox1"
        Me.Text4104.Visible = False
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(429, 431)
        Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(58, 22)
        Me.Text4103.TabIndex = 15147
        Me.Text4103.Text = "TextBox1"
        Me.Text4103.Visible = False
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(421, 423)
        Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(58, 22)
        Me.Text4102.TabIndex = 15146
        Me.Text4102.Text = "TextBox1"
        Me.Text4102.Visible = False
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(413, 415)
        Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(58, 22)
        Me.Text4101.TabIndex = 15145
        Me.Text4101.Text = "TextBox1"
        Me.Text4101.Visible = False
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(405, 407)
        Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(58, 22)
        Me.Text4100.TabIndex = 15144
        Me.Text4100.Text = "TextBox1"
        Me.Text4100.Visible = False
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(397, 399)
        Me.Text499.Margin = New System.Windows.Forms.Padding(0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(58, 22)
        Me.Text499.TabIndex = 15143
        Me.Text499.Text = "TextBox1"
        Me.Text499.Visible = False
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(389, 391)
        Me.Text498.Margin = New System.Windows.Forms.Padding(0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(58, 22)
        Me.Text498.TabIndex = 15142
        Me.Text498.Text = "TextBox1"
        Me.Text498.Visible = False
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(381, 383)
        Me.Text497.Margin = New System.Windows.Forms.Padding(0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(58, 22)
        Me.Text497.TabIndex = 15141
        Me.Text497.Text = "TextBox1"
        Me.Text497.Visible = False
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(373, 375)
        Me.Text496.Margin = New System.Windows.Forms.Padding(0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(58, 22)
        Me.Text496.TabIndex = 15140
        Me.Text496.Text = "TextBox1"
        Me.Text496.Visible = False
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(365, 367)
        Me.Text495.Margin = New System.Windows.Forms.Padding(0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(58, 22)
        Me.Text495.TabIndex = 15139
        Me.Text495.Text = "TextBox1"
        Me.Text495.Visible = False
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(341, 343)
        Me.Text492.Margin = New System.Windows.Forms.Padding(0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(58, 22)
        Me.Text492.TabIndex = 15136
        Me.Text492.Text = "TextBox1"
        Me.Text492.Visible = False
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(277, 279)
        Me.Text484.Margin = New System.Windows.Forms.Padding(0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(58, 22)
        Me.Text484.TabIndex = 15128
        Me.Text484.Text = "TextBox1"
        Me.Text484.Visible = False
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(269, 271)
        Me.Text483.Margin = New System.Windows.Forms.Padding(0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(58, 22)
        Me.Text483.TabIndex = 15127
        Me.Text483.Text = "TextBox1"
        Me.Text483.Visible = False
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(253, 255)
        Me.Text481.Margin = New System.Windows.Forms.Padding(0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(58, 22)
        Me.Text481.TabIndex = 15125
        Me.Text481.Text = "TextBox1"
        Me.Text481.Visible = False
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(261, 263)
        Me.Text482.Margin = New System.Windows.Forms.Padding(0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(58, 22)
        Me.Text482.TabIndex = 15126
        Me.Text482.Text = "TextBox1"
        Me.Text482.Visible = False
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(245, 247)
        Me.Text480.Margin = New System.Windows.Forms.Padding(0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(58, 22)
        Me.Text480.TabIndex = 15124
        Me.Text480.Text = "TextBox1"
        Me.Text480.Visible = False
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(237, 239)
        Me.Text479.Margin = New System.Windows.Forms.Padding(0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(58, 22)
        Me.Text479.TabIndex = 15123
        Me.Text479.Text = "TextBox1"
        Me.Text479.Visible = False
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(229, 231)
        Me.Text478.Margin = New System.Windows.Forms.Padding(0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(58, 22)
        Me.Text478.TabIndex = 15122
        Me.Text478.Text = "TextBox1"
        Me.Text478.Visible = False
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(221, 223)
        Me.Text477.Margin = New System.Windows.Forms.Padding(0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(58, 22)
        Me.Text477.TabIndex = 15121
        Me.Text477.Text = "TextBox1"
        Me.Text477.Visible = False
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(213, 215)
        Me.Text476.Margin = New System.Windows.Forms.Padding(0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(58, 22)
        Me.Text476.TabIndex = 15120
        Me.Text476.Text = "TextBox1"
        Me.Text476.Visible = False
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(205, 207)
        Me.Text475.Margin = New System.Windows.Forms.Padding(0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(58, 22)
        Me.Text475.TabIndex = 15119
        Me.Text475.Text = "TextBox1"
        Me.Text475.Visible = False
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(197, 199)
        Me.Text474.Margin = New System.Windows.Forms.Padding(0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(58, 22)
        Me.Text474.TabIndex = 15118
        Me.Text474.Text = "TextBox1"
        Me.Text474.Visible = False
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(189, 191)
        Me.Text473.Margin = New System.Windows.Forms.Padding(0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(58, 22)
        Me.Text473.TabIndex = 15117
        Me.Text473.Text = "TextBox1"
        Me.Text473.Visible = False
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(181, 183)
        Me.Text472.Margin = New System.Windows.Forms.Padding(0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(58, 22)
        Me.Text472.TabIndex = 15116
        Me.Text472.Text = "TextBox1"
        Me.Text472.Visible = False
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(173, 175)
        Me.Text471.Margin = New System.Windows.Forms.Padding(0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(58, 22)
        Me.Text471.TabIndex = 15115
        Me.Text471.Text = "TextBox1"
        Me.Text471.Visible = False
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(165, 167)
        Me.Text470.Margin = New System.Windows.Forms.Padding(0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(58, 22)
        Me.Text470.TabIndex = 15114
        Me.Text470.Text = "TextBox1"
        Me.Text470.Visible = False
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(157, 159)
        Me.Text469.Margin = New System.Windows.Forms.Padding(0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(58, 22)
        Me.Text469.TabIndex = 15113
        Me.Text469.Text = "TextBox1"
        Me.Text469.Visible = False
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(149, 151)
        Me.Text468.Margin = New System.Windows.Forms.Padding(0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(58, 22)
        Me.Text468.TabIndex = 15112
        Me.Text468.Text = "TextBox1"
        Me.Text468.Visible = False
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(141, 143)
        Me.Text467.Margin = New System.Windows.Forms.Padding(0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(58, 22)
        Me.Text467.TabIndex = 15111
        Me.Text467.Text = "TextBox1"
        Me.Text467.Visible = False
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(133, 135)
        Me.Text466.Margin = New System.Windows.Forms.Padding(0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(58, 22)
        Me.Text466.TabIndex = 15110
        Me.Text466.Text = "TextBox1"
        Me.Text466.Visible = False
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(125, 127)
        Me.Text465.Margin = New System.Windows.Forms.Padding(0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(58, 22)
        Me.Text465.TabIndex = 15109
        Me.Text465.Text = "TextBox1"
        Me.Text465.Visible = False
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(117, 119)
        Me.Text464.Margin = New System.Windows.Forms.Padding(0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(58, 22)
        Me.Text464.TabIndex = 15108
        Me.Text464.Text = "TextBox1"
        Me.Text464.Visible = False
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(109, 111)
        Me.Text463.Margin = New System.Windows.Forms.Padding(0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(58, 22)
        Me.Text463.TabIndex = 15107
        Me.Text463.Text = "TextBox1"
        Me.Text463.Visible = False
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(101, 103)
        Me.Text462.Margin = New System.Windows.Forms.Padding(0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(58, 22)
        Me.Text462.TabIndex = 15106
        Me.Text462.Text = "TextBox1"
        Me.Text462.Visible = False
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(93, 95)
        Me.Text461.Margin = New System.Windows.Forms.Padding(0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(58, 22)
        Me.Text461.TabIndex = 15105
        Me.Text461.Text = "TextBox1"
        Me.Text461.Visible = False
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(85, 87)
        Me.Text460.Margin = New System.Windows.Forms.Padding(0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(58, 22)
        Me.Text460.TabIndex = 15104
        Me.Text460.Text = "TextBox1"
        Me.Text460.Visible = False
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(77, 79)
        Me.Text459.Margin = New System.Windows.Forms.Padding(0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(58, 22)
        Me.Text459.TabIndex = 15103
        Me.Text459.Text = "TextBox1"
        Me.Text459.Visible = False
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(69, 71)
        Me.Text458.Margin = New System.Windows.Forms.Padding(0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(58, 22)
        Me.Text458.TabIndex = 15102
        Me.Text458.Text = "TextBox1"
        Me.Text458.Visible = False
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(61, 63)
        Me.Text457.Margin = New System.Windows.Forms.Padding(0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(58, 22)
        Me.Text457.TabIndex = 15101
        Me.Text457.Text = "TextBox1"
        Me.Text457.Visible = False
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(53, 55)
        Me.Text456.Margin = New System.Windows.Forms.Padding(0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(58, 22)
        Me.Text456.TabIndex = 15100
        Me.Text456.Text = "TextBox1"
        Me.Text456.Visible = False
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(45, 47)
        Me.Text455.Margin = New System.Windows.Forms.Padding(0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(58, 22)
        Me.Text455.TabIndex = 15099
        Me.Text455.Text = "TextBox1"
        Me.Text455.Visible = False
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(37, 39)
        Me.Text454.Margin = New System.Windows.Forms.Padding(0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(58, 22)
        Me.Text454.TabIndex = 15098
        Me.Text454.Text = "TextBox1"
        Me.Text454.Visible = False
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(29, 31)
        Me.Text453.Margin = New System.Windows.Forms.Padding(0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(58, 22)
        Me.Text453.TabIndex = 15097
        Me.Text453.Text = "TextBox1"
        Me.Text453.Visible = False
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(21, 23)
        Me.Text452.Margin = New System.Windows.Forms.Padding(0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(58, 22)
        Me.Text452.TabIndex = 15096
        Me.Text452.Text = "TextBox1"
        Me.Text452.Visible = False
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(13, 15)
        Me.Text451.Margin = New System.Windows.Forms.Padding(0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(58, 22)
        Me.Text451.TabIndex = 15095
        Me.Text451.Text = "TextBox1"
        Me.Text451.Visible = False
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(-3, -1)
        Me.Text449.Margin = New System.Windows.Forms.Padding(0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(58, 22)
        Me.Text449.TabIndex = 15093
        Me.Text449.Text = "TextBox1"
        Me.Text449.Visible = False
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(-11, -9)
        Me.Text448.Margin = New System.Windows.Forms.Padding(0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(58, 22)
        Me.Text448.TabIndex = 15092
        Me.Text448.Text = "TextBox1"
        Me.Text448.Visible = False
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(710, 714)
        Me.Text447.Margin = New System.Windows.Forms.Padding(0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(58, 22)
        Me.Text447.TabIndex = 15091
        Me.Text447.Text = "TextBox1"
        Me.Text447.Visible = False
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(702, 706)
        Me.Text446.Margin = New System.Windows.Forms.Padding(0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(58, 22)
        Me.Text446.TabIndex = 15090
        Me.Text446.Text = "TextBox1"
        Me.Text446.Visible = False
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(694, 698)
        Me.Text445.Margin = New System.Windows.Forms.Padding(0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(58, 22)
        Me.Text445.TabIndex = 15089
        Me.Text445.Text = "TextBox1"
        Me.Text445.Visible = False
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(686, 690)
        Me.Text444.Margin = New System.Windows.Forms.Padding(0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(58, 22)
        Me.Text444.TabIndex = 15088
        Me.Text444.Text = "TextBox1"
        Me.Text444.Visible = False
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(678, 682)
        Me.Text443.Margin = New System.Windows.Forms.Padding(0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(58, 22)
        Me.Text443.TabIndex = 15087
        Me.Text443.Text = "TextBox1"
        Me.Text443.Visible = False
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(670, 674)
        Me.Text442.Margin = New System.Windows.Forms.Padding(0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(58, 22)
        Me.Text442.TabIndex = 15086
        Me.Text442.Text = "TextBox1"
        Me.Text442.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(351, 354)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 14843
    End Sub
End Class
