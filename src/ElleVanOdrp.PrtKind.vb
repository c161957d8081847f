' Lays out and pre-fills the option panel of this form for the print form named in
' ExpTableStru.PRTFORM. The codes ODPRNT, ODRPICTURE and ODRBIG get one full layout; ODMAIL gets a
' smaller one that reuses the same frames and radio buttons with mail-related captions. Any other
' code only runs ControlHide and ControlHide2 and then focuses Text50. ScrRate scales every
' vertical value (Top, Height) and ScrRate2 every horizontal one (Left, Width). Most positions are
' chained off controls placed earlier, so the order of the assignments matters. Defaults depend on
' CaseType, MAUT, Version and ExpTableStru.MPUMK.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub PrtKind()
        ' ControlHide and ControlHide2 run before any layout, so whatever they set on a control
        ' that is also touched below is replaced by the values assigned afterwards.
        ControlHide()
        ControlHide2()
        ' VB's Or evaluates all three comparisons. Any of the three print codes takes this branch.
        ' ODPRNT also changes the OptKind captions further down.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "ODRBIG" Then
            ' Multiplying by zero keeps the form at the origin. The pattern stays the same as
            ' every other scaled coordinate.
            Me.Top = ScrRate * 0
            Me.Left = ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600

            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ScrRate2 * 300
            Label50.Top = ScrRate * 0
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3600

            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            ' The company header code is pre-filled here but stays editable. MaxLength 8 limits
            ' what the user can type in place of it.
            Text50.Text = "A000"
            Text50.MaxLength = 8

            FramNbr.Visible = True
            ' The vertical chain starts here, in unscaled units before ScrRate: Label50 sits at 0
            ' and FramNbr at 350. FramKind sits at 350+1050+100=1500 beside it, and FramDci sits
            ' at 350+2200+50=2600.
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            FramNbr.Width = ScrRate2 * 3000
            FramNbr.Text = "列印編號選項:"

            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            ' FramBnd sits to the right of FramNbr with a 50-unit gap: 50+3000+50 = 3100 before
            ' scaling.
            FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
            FramBnd.Height = ScrRate * 1050
            FramBnd.Width = ScrRate2 * 2700
            FramBnd.Text = "廠牌型式選項:"

            FramKind.Visible = True
            FramKind.Top = FramBnd.Top + FramBnd.Height + 100 * ScrRate
            FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1050
            FramKind.Width = ScrRate2 * 2700
            FramKind.Text = "列印方式:"

            FramDci.Visible = True
            FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            FramDci.Left = FramNbr.Left
            FramDci.Height = ScrRate * 400
            ' FramDci spans both columns: 3000+50+2700 = 5750 unscaled. FrameAcnt and FramOmk copy
            ' this width later.
            FramDci.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
            FramDci.Text = "小數點位數"
            ' A single loop places all eleven OptNbr buttons and, while I < 5, the five OptDci
            ' buttons. Controls are looked up by name in each frame's Controls collection. A name
            ' that is not a child of that frame returns Nothing, and the property access then
            ' throws.
            For I As Integer = 0 To 10
                FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                ' Buttons 0 to 5 fill the first column and 6 to 10 the second. For example, I=8
                ' gives Top = ((8-6)*300+250)*ScrRate = 850*ScrRate in the second column.
                If I < 6 Then
                    FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 300 + 250 * ScrRate
                    ' Left adds FramNbr.Left (50) to a value that is relative to the frame, so the
                    ' first column starts at 100 and the second at 1600, before ScrRate2.
                    FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 6) * 300 + 250 * ScrRate
                    FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1550
                    FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 290
                End If
                If I < 5 Then
                    FramDci.Controls("OptDci" & CStr(I)).Visible = True
                    FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 100
                    ' The five decimal buttons sit side by side, 940 wide. OptDci4 gets Left =
                    ' (4*940+1000)*ScrRate2 = 4760, so it ends at 5700, inside FramDci's 5750
                    ' width.
                    FramDci.Controls("OptDci" & CStr(I)).Left = ScrRate2 * I * 940 + ScrRate2 * 1000
                    FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 290
                    FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                End If
            Next I
            OptNbr0.Text = "客 戶 編 號"
            OptNbr1.Text = "原 廠 編 號"
            OptNbr2.Text = "公 司 編 號"
            OptNbr3.Text = "工 廠 編 號"
            OptNbr4.Text = "客戶 + 原廠"
            OptNbr5.Text = "客戶 + 公司"
            OptNbr6.Text = "客戶 + 工廠"
            OptNbr7.Text = "原廠 + 公司"
            OptNbr8.Text = "原廠 + 工廠"
            OptNbr9.Text = "公司 + 工廠"
            OptNbr10.Text = "不 印 編 號"
            ' The defaults set here are the original-factory number (OptNbr1) and two decimal
            ' places (OptDci2).
            OptNbr1.Checked = True
            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            OptDci2.Checked = True
            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ScrRate2 * 2500
            FramBnd.Controls("OptBnd1").Text = "加印廠牌型式"
            FramBnd.Controls("OptBnd2").Visible = True
            ' OptBnd2 sits 400 below OptBnd1, so the two buttons fill FramBnd's 1050 height.
            FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + 400 * ScrRate
            FramBnd.Controls("OptBnd2").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd2").Height = ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ScrRate2 * 2500
            FramBnd.Controls("OptBnd2").Text = "不加印廠牌型式"
            OptBnd2.Checked = True
            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ScrRate * 250
            FramKind.Controls("OptKind1").Left = ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ScrRate * 300
            FramKind.Controls("OptKind1").Width = ScrRate2 * 2500
            ' Only ODPRNT gets the "print" wording on the factory-selection buttons. ODRPICTURE
            ' and ODRBIG get the "send" wording.
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramKind.Controls("OptKind1").Text = "全部工廠一次印"
            Else
                FramKind.Controls("OptKind1").Text = "全部工廠一次傳"
            End If
            OptKind1.Checked = True
            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + 400 * ScrRate
            FramKind.Controls("OptKind2").Left = ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ScrRate * 300
            FramKind.Controls("OptKind2").Width = ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramKind.Controls("OptKind2").Text = "選出某些工廠來印"
            Else
                FramKind.Controls("OptKind2").Text = "選出某些工廠來傳"
            End If
            '---- 工廠折扣
            FrameAcnt.Visible = True
            ' Each option row below FramDci is spaced 450 down from the one above: FrameAcnt at
            ' 2600+450=3050 and FramOmk at 3500 (unscaled).
            FrameAcnt.Top = FramDci.Top + ScrRate * 450
            FrameAcnt.Height = FramDci.Height
            FrameAcnt.Width = FramDci.Width
            FrameAcnt.Left = FramDci.Left
            FrameAcnt.Text = "工廠折扣"
            FrameAcnt.Controls("OptAcnt1").Visible = True
            FrameAcnt.Controls("OptAcnt1").Top = ScrRate * 100
            FrameAcnt.Controls("OptAcnt1").Left = ScrRate2 * 1000
            FrameAcnt.Controls("OptAcnt1").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt1").Width = ScrRate2 * 2000
            FrameAcnt.Controls("OptAcnt1").Text = "不要重算折扣"

            FrameAcnt.Controls("OptAcnt2").Visible = True
            FrameAcnt.Controls("OptAcnt2").Top = ScrRate * 100
            FrameAcnt.Controls("OptAcnt2").Left = ScrRate2 * 3000
            FrameAcnt.Controls("OptAcnt2").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt2").Width = ScrRate2 * 2000
            FrameAcnt.Controls("OptAcnt2").Text = "要重算折扣"
            ' For LAUREL with MPUMK "P", this code checks neither discount button and leaves
            ' whatever state they already had. Every other combination defaults to recalculating
            ' the discount (OptAcnt2).
            If CaseType = "LAUREL" Then '---- LAUREL要要重算折扣
                If ExpTableStru.MPUMK = "P" Then
                    '不要
                Else
                    OptAcnt2.Checked = True
                End If
            Else
                OptAcnt2.Checked = True
            End If

            '--附註條件
            FramOmk.Visible = True
            FramOmk.Top = FrameAcnt.Top + 450 * ScrRate
            FramOmk.Height = FrameAcnt.Height
            FramOmk.Width = FrameAcnt.Width
            FramOmk.Left = FrameAcnt.Left
            FramOmk.Text = "附註條件"

            FramOmk.Controls("OptOmk1").Visible = True
            FramOmk.Controls("OptOmk1").Top = ScrRate * 100
            FramOmk.Controls("OptOmk1").Left = ScrRate2 * 1000
            FramOmk.Controls("OptOmk1").Height = ScrRate * 290
            FramOmk.Controls("OptOmk1").Width = ScrRate2 * 2000
            FramOmk.Controls("OptOmk1").Text = "附註條件不要重調"

            FramOmk.Controls("OptOmk2").Visible = True
            FramOmk.Controls("OptOmk2").Top = ScrRate * 100
            FramOmk.Controls("OptOmk2").Left = ScrRate2 * 3000
            FramOmk.Controls("OptOmk2").Height = ScrRate * 290
            FramOmk.Controls("OptOmk2").Width = ScrRate2 * 2000
            FramOmk.Controls("OptOmk2").Text = "重調一般附註條件"

            ' MPUMK "P" keeps the existing remark conditions (OptOmk1). Any other value defaults
            ' to re-adjusting the general remarks (OptOmk2).
            If ExpTableStru.MPUMK = "P" Then
                OptOmk1.Checked = True
            Else
                OptOmk2.Checked = True
            End If

            ' FrameStk is hidden in this layout. Label51 and Text51 take the next row, at
            ' 3500+450=3950.
            FrameStk.Visible = False
            Label51.Visible = True
            Label51.BorderStyle = BorderStyle.FixedSingle
            Label51.Text = "系統內定倉庫地址代碼如右, 可於此修改 !"
            Label51.Left = ScrRate2 * 300
            Label51.Top = FramOmk.Top + 450 * ScrRate
            Label51.Height = ScrRate * 300
            Label51.Width = ScrRate2 * 3800

            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = ScrRate2 * 1500
            ' The warehouse address code is pre-filled and editable, limited to 8 characters like
            ' Text50.
            Text51.Text = "A0000"
            Text51.MaxLength = 8

            CmdPrtSend.Visible = True
            ' The buttons go at 3950+2450=6400 unscaled. The rows below are placed upward from
            ' this Top, so moving the buttons moves them too.
            CmdPrtSend.Top = Label51.Top + ScrRate * 2450
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            ' Each button gets half of FramDci's width. CmdReturn0 starts where CmdPrtSend ends,
            ' so together they exactly cover FramDci's span.
            CmdPrtSend.Width = FramDci.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn0.Visible = True
            CmdReturn0.Top = Label51.Top + ScrRate * 2450
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ScrRate * 400
            CmdReturn0.Width = FramDci.Width / 2
            CmdReturn0.Text = "回前一畫面"

            Label53.Visible = True
            ' This row sits at 6400-2000=4400. Its label states that Excel print height is fixed.
            ' Text53 is still shown and filled.
            Label53.Top = CmdPrtSend.Top - ScrRate * 2000
            Label53.Left = ScrRate2 * 300
            Label53.Width = ScrRate2 * 3800
            Label53.Height = ScrRate * 300
            Label53.Text = "EXCEL 印表高度是固定的 !!  此處沒用了 !!"
            Text53.Visible = True
            Text53.Top = Label53.Top
            Text53.Left = Label53.Left + Label53.Width
            Text53.Height = Label53.Height
            Text53.Width = ScrRate2 * 1500
            ' The integer 14000 is converted implicitly to the string "14000" when assigned to
            ' Text.
            Text53.Text = 14000
            ' 列印數量
            FramQty.Visible = True
            ' FramQty sits at 6400-1600=4800. Its two buttons sit side by side at 2000 and 4000,
            ' and the default is to deduct shipped quantity (OptQty0).
            FramQty.Top = CmdPrtSend.Top - ScrRate * 1600
            FramQty.Left = FramNbr.Left
            FramQty.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
            FramQty.Height = ScrRate * 350
            FramQty.Text = "列印數量:"
            FramQty.Controls("OptQty0").Visible = True
            FramQty.Controls("OptQty0").Top = ScrRate * 75
            FramQty.Controls("OptQty0").Left = ScrRate2 * 2000
            FramQty.Controls("OptQty0").Height = ScrRate * 290
            FramQty.Controls("OptQty0").Width = ScrRate2 * 2000
            FramQty.Controls("OptQty0").Text = "要扣出貨數量"

            FramQty.Controls("OptQty1").Visible = True
            FramQty.Controls("OptQty1").Top = ScrRate * 75
            FramQty.Controls("OptQty1").Left = ScrRate2 * 4000
            FramQty.Controls("OptQty1").Height = ScrRate * 290
            FramQty.Controls("OptQty1").Width = ScrRate2 * 2000
            FramQty.Controls("OptQty1").Text = "不要扣出貨數量"
            OptQty0.Checked = True
            ' The currency text depends only on Version: "CN" gives RMB and anything else gives
            ' NT$. MaxLength 3 fits both. This code does not change Text54's visibility or
            ' position.
            If Version = "CN" Then
                Text54.Text = "RMB"
            Else
                Text54.Text = "NT$"
            End If
            Text54.MaxLength = 3
            Label55.Visible = True
            ' The Label55/Text55 row sits at 6400-1200=5200. Its caption and input limit depend on
            ' CaseType.
            Label55.Top = CmdPrtSend.Top - ScrRate * 1200
            Label55.Left = ScrRate2 * 300
            Label55.Width = ScrRate2 * 3800
            Label55.Height = ScrRate * 300
            If CaseType = "RT" Then
                Label55.Text = "附註條件如需統一由某一客戶代替GENERAL者, 請輸其簡名"
            ElseIf CaseType = "LAUREL" Then
                Label55.Text = "附註條件如需統一由某一CODE代替GENERAL者, 請輸其代碼"
            Else
                Label55.Text = "此處無用途"
            End If
            Text55.Visible = True
            Text55.Top = Label55.Top
            Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height
            Text55.Width = ScrRate2 * 1300
            ' RT allows a 14-character customer short name and LAUREL an 8-character code. For
            ' every other CaseType the box is emptied, limited to one character and disabled.
            If CaseType = "RT" Then
                Text55.Text = ""
                Text55.MaxLength = 14
            ElseIf CaseType = "LAUREL" Then
                Text55.Text = ""
                Text55.MaxLength = 8
            Else
                Text55.Text = ""
                Text55.MaxLength = 1
                Text55.Enabled = False
            End If
            ' Index-order and description options appear only when MAUT is "3" or "4". They fill
            ' the rows at 5600 and 6000, just above the buttons. Otherwise this code leaves those
            ' frames' visibility as it was.
            If MAUT = "3" Or MAUT = "4" Then
                FramIndex.Visible = True
                FramIndex.Left = FramDci.Left
                FramIndex.Top = CmdPrtSend.Top - ScrRate * 800
                FramIndex.Height = ScrRate * 400
                FramIndex.Width = FramDci.Width
                FramIndex.Text = "索引順序"
                For I As Integer = 0 To 2
                    FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                    FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                    FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                    FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 1800
                    ' Three buttons, 1800 wide each, are spaced evenly from 300. OptIndex2 starts
                    ' at (300+2*1800)*ScrRate2 = 3900.
                    FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 300 + ScrRate2 * I * 1800
                Next I
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"
                OptIndex2.Text = "原廠編號"
                '選品名
                FramDes.Visible = True
                FramDes.Left = FramDci.Left
                FramDes.Top = CmdPrtSend.Top - ScrRate * 400
                FramDes.Height = ScrRate * 400
                FramDes.Width = FramDci.Width
                FramDes.Text = "品名選項"
                For I As Integer = 0 To 1
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 150
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 275
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 2400
                    ' Two buttons, 2400 wide each: OptDes1 starts at (300+2400)*ScrRate2 = 2700.
                    ' The default is the order's description (OptDes0).
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 300 + ScrRate2 * I * 2400
                Next I
                OptDes0.Checked = True
                OptDes0.Text = "訂單品名"
                OptDes1.Text = "P/I品名"
            End If
        End If
        ' This is a separate If rather than an ElseIf, but PRTFORM cannot equal ODMAIL and one of
        ' the print codes at once, so at most one layout runs.
        If ExpTableStru.PRTFORM = "ODMAIL" Then
            Me.Top = ScrRate * 500
            Me.Left = ScrRate2 * 1800
            ' With MAUT "3" or "4" the form is 500 taller (5650 against 5150 unscaled), and the
            ' buttons further down are placed lower.
            If MAUT = "3" Or MAUT = "4" Then
                Me.Height = ScrRate * 5650
            Else
                Me.Height = ScrRate * 5150
            End If
            Me.Width = ScrRate2 * 6800

            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ScrRate2 * 300
            Label50.Top = ScrRate * 0
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3600

            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            Text50.Text = "A000"
            Text50.MaxLength = 8

            ' FramNbr and FramDci are hidden in mail mode but still positioned. FramBnd's Left and
            ' the buttons' Top and Width are computed from them, so removing these assignments
            ' would move the visible controls.
            FramNbr.Visible = False
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            ' FramNbr is 3800 wide here instead of 3000. This pushes FramBnd to 50+3800+50=3900
            ' and widens FramDci to 3800+50+2700=6550 (unscaled).
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "列印編號選項:"

            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
            FramBnd.Height = ScrRate * 1050
            FramBnd.Width = ScrRate2 * 2700
            ' FramBnd and FramKind are reused with mail captions: whether to ask per mail, and
            ' whether to send to all factories or only to selected ones.
            FramBnd.Text = "是否逐封詢問"

            FramKind.Visible = True
            FramKind.Top = FramBnd.Top + FramBnd.Height + 100 * ScrRate
            FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1050
            FramKind.Width = ScrRate2 * 2700
            FramKind.Text = "寄送方式:"

            FramDci.Visible = False
            FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            FramDci.Left = FramNbr.Left
            FramDci.Height = ScrRate * 500
            FramDci.Width = FramNbr.Width + 50 * ScrRate2 + FramBnd.Width
            FramDci.Text = "小數點位數"

            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ScrRate2 * 2500
            FramBnd.Controls("OptBnd1").Text = "每一封詢問"

            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + 400 * ScrRate
            FramBnd.Controls("OptBnd2").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd2").Height = ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ScrRate2 * 2500
            FramBnd.Controls("OptBnd2").Text = "直接寄出或送到寄件夾"
            ' The default is to send directly or to the outbox without asking each time (OptBnd2),
            ' and to mail all factories (OptKind1).
            OptBnd2.Checked = True

            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ScrRate * 250
            FramKind.Controls("OptKind1").Left = ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ScrRate * 300
            FramKind.Controls("OptKind1").Width = ScrRate2 * 2500
            FramKind.Controls("OptKind1").Text = "全部工廠一次寄"
            OptKind1.Checked = True

            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + 400 * ScrRate
            FramKind.Controls("OptKind2").Left = ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ScrRate * 300
            FramKind.Controls("OptKind2").Width = ScrRate2 * 2500
            FramKind.Controls("OptKind2").Text = "選某幾家工廠寄"

            CmdPrtSend.Visible = True
            If MAUT = "3" Or MAUT = "4" Then
                ' FramDci.Top is 350+2200+50=2600 here, so the buttons land at 4500 with MAUT
                ' "3"/"4" and at 3500 otherwise (unscaled).
                CmdPrtSend.Top = FramDci.Top + 1900 * ScrRate
            Else
                CmdPrtSend.Top = FramDci.Top + 900 * ScrRate
            End If
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            ' The widths split FramDci's width in 2.5 and 1.5 fifths: 6550/5*2.5=3275 and
            ' 6550/5*1.5=1965. Together they cover 5240 of the 6550.
            CmdPrtSend.Width = FramDci.Width / 5 * 2.5
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn0.Visible = True
            If MAUT = "3" Or MAUT = "4" Then
                CmdReturn0.Top = FramDci.Top + 1900 * ScrRate
            Else
                CmdReturn0.Top = FramDci.Top + 900 * ScrRate
            End If
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ScrRate * 400
            CmdReturn0.Width = FramDci.Width / 5 * 1.5
            CmdReturn0.Text = "回前一畫面"
        End If
        ' This runs for every PRTFORM value, including codes that match neither branch. Focus
        ' returns False without moving focus if Text50 cannot receive focus at that moment.
        Text50.Focus()
    End Sub
End Class
