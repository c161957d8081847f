' PrtKind lays out and presets the option screen of this form according to ExpTableStru.PRTFORM.
' ODPRNT, ODRPICTURE and ODRBIG get a full-size print layout. ODMAIL gets a smaller mail layout.
' Any other value only runs the two hide calls and focuses Text50. Within each layout, most Top
' and Left values are derived from controls placed earlier, so the order of assignments matters.
' CaseType, MAUT, Version and ExpTableStru.MPUMK pick label texts, input limits, default choices
' and extra frames. ScrRate scales vertical values and ScrRate2 horizontal ones throughout.
Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub PrtKind()
        ' Both calls run before any Visible is set below, so every control this method shows stays
        ' shown whatever those calls change.
        ControlHide()
        ControlHide2()
        ' The three print forms share one layout; ODMAIL is handled in a separate block further
        ' down, and the two conditions never overlap.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "ODRBIG" Then
            '*************
            '*  PRTFORM  *
            '*************
            Me.Top = ScrRate * 0
            ' The figures below are in unscaled units before ScrRate or ScrRate2. The form starts
            ' at the origin and is 9600 wide by 7200 high.
            Me.Left = ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600
            ' For RT and SOIKON the header label is narrowed so a barcode Y/N prompt fits on the
            ' same row. The row runs Label50 from 100 to 2600, Text50 from 2600 to 3600, Label57
            ' from 3600 to 5100 and Text57 from 5100 to 5350. Otherwise Label50 spans 300 to 3900
            ' and Text50 spans 3900 to 5400.
            If CaseType = "RT" Or CaseType = "SOIKON" Then
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 100
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 2500
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1000
                Text50.Text = "A000"
                ' MaxLength only limits what the user types; the preset "A000" is shorter than the
                ' limit.
                Text50.MaxLength = 8
                Label57.Visible = True
                Label57.Text = "是否印條碼(Y/N) ?"
                Label57.Left = Text50.Left + Text50.Width
                Label57.Top = ScrRate * 0
                Label57.Height = ScrRate * 300
                Label57.Width = ScrRate2 * 1500
                Text57.Visible = True
                Text57.Left = Label57.Left + Label57.Width
                Text57.Top = ScrRate * 0
                Text57.Height = ScrRate * 300
                Text57.Width = ScrRate2 * 250
                Text57.Text = "N"
                Text57.MaxLength = 1
            Else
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
            End If
            FramNbr.Visible = True
            ' Frames chain downward from here. FramNbr.Top is 0 + 350 = 350, FramBnd sits beside
            ' it at Left 50 + 3000 + 50 = 3100, and FramKind sits below FramBnd at 350 + 1050 +
            ' 100 = 1500.
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            FramNbr.Width = ScrRate2 * 3000
            FramNbr.Text = "列印編號選項:"
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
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
            ' FramDci sits under FramNbr at 350 + 2200 + 50 = 2600. It spans both columns: 3000 +
            ' 50 + 2700 = 5750 wide.
            FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            FramDci.Left = FramNbr.Left
            FramDci.Height = ScrRate * 400
            FramDci.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
            FramDci.Text = "小數點位數"
            ' Option buttons are found by name in their frame's Controls collection. OptNbr0 to
            ' OptNbr10 and OptDci0 to OptDci4 must therefore be children of those frames, or the
            ' lookup yields Nothing and the property access throws.
            For i As Integer = 0 To 10
                FramNbr.Controls("OptNbr" & i).Visible = True
                If i < 6 Then
                    ' The first six number options form one column and the remaining five a
                    ' second. For example, i = 5 gives Top 5 × 300 + 250 = 1750, and i = 6
                    ' restarts at 250. The last row ends at 2040, inside FramNbr's height of 2200.
                    FramNbr.Controls("OptNbr" & i).Top = ScrRate * i * 300 + 250 * ScrRate
                    FramNbr.Controls("OptNbr" & i).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & i).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & i).Height = ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & i).Top = ScrRate * (i - 6) * 300 + 250 * ScrRate
                    FramNbr.Controls("OptNbr" & i).Left = FramNbr.Left + ScrRate2 * 1550
                    FramNbr.Controls("OptNbr" & i).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & i).Height = ScrRate * 290
                End If
                If i < 5 Then
                    FramDci.Controls("OptDci" & i).Visible = True
                    FramDci.Controls("OptDci" & i).Top = ScrRate * 100
                    ' The five decimal options sit in one row. i = 0 starts at 1000 and i = 4 at
                    ' 4760, ending at 5700, just inside FramDci's width of 5750.
                    FramDci.Controls("OptDci" & i).Left = ScrRate2 * i * 940 + ScrRate2 * 1000
                    FramDci.Controls("OptDci" & i).Height = ScrRate * 290
                    FramDci.Controls("OptDci" & i).Width = ScrRate2 * 940
                End If
            Next i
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
            ' Radio buttons in the same container are mutually exclusive, so checking one default
            ' here clears any earlier choice in that frame.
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
            ' The option texts differ only in wording: ODPRNT says print, while the picture and
            ' big forms say send.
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
            FrameAcnt.Visible = True
            ' The frames continue downward in steps of 450. FrameAcnt is at 2600 + 450 = 3050 and
            ' FramOmk at 3500. Label51 follows at 3950, and the buttons end up at 3950 + 2450 =
            ' 6400.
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
            If CaseType <> "LAUREL" Then
                OptAcnt2.Checked = True
            Else
                OptAcnt2.Checked = True
            End If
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
            ' An MPUMK of "P" keeps the existing remarks (OptOmk1); any other value, including
            ' empty, preselects re-adjusting the general remarks.
            If ExpTableStru.MPUMK <> "P" Then
                OptOmk2.Checked = True
            Else
                OptOmk1.Checked = True
            End If
            FrameStk.Visible = False
            Label51.Visible = True
            Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
            Text51.Text = "A0000"
            Text51.MaxLength = 8
            CmdPrtSend.Visible = True
            ' CmdPrtSend and CmdReturn0 share one row and split FramDci's width in half, 2875
            ' each. The sections below are placed upward from this row, so moving the buttons
            ' moves them too.
            CmdPrtSend.Top = Label51.Top + ScrRate * 2450
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            CmdPrtSend.Width = FramDci.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn0.Visible = True
            CmdReturn0.Top = Label51.Top + ScrRate * 2450
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ScrRate * 400
            CmdReturn0.Width = FramDci.Width / 2
            CmdReturn0.Text = "回前一畫面"

            ' Only RT gets the customer-order number field; every other CaseType gets the Text53
            ' row in the same place. Here MPUMK is trimmed before comparing, unlike the test
            ' above. A value such as "P " therefore preselects OptOmk2 there, yet disables Text56
            ' here.
            If CaseType = "RT" Then
                If Trim(ExpTableStru.MPUMK) = "P" Then
                    Text56.Enabled = False
                Else
                    Text56.Enabled = True
                End If
                Label56.Visible = True
                ' 6400 − 2000 = 4400, leaving room below for the quantity frame at 4800 and
                ' Label55 at 5200.
                Label56.Top = CmdPrtSend.Top - ScrRate * 2000
                Label56.Left = ScrRate2 * 300
                Label56.Width = ScrRate2 * 3800
                Label56.Height = ScrRate * 300
                Label56.Text = "第一次轉訂單自動填入客戶訂單別號-1-2-3..."
                Text56.Visible = True
                Text56.Top = Label56.Top
                Text56.Left = Label56.Left + Label56.Width
                Text56.Height = Label56.Height
                Text56.Width = ScrRate2 * 2500
                Text56.Text = ""
                Text56.MaxLength = 14
            Else
                Label53.Visible = True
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
                Text53.Text = 14000
            End If
            ' PRINT QTY =============
            FramQty.Visible = True
            ' The quantity frame spans the same 5750 width as FramDci, and deducting shipped
            ' quantity is preselected.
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
            ' The currency code depends only on Version; MaxLength 3 fits both "RMB" and "NT$".
            If Version = "CN" Then
                Text54.Text = "RMB"
            Else
                Text54.Text = "NT$"
            End If
            Text54.MaxLength = 3
            Label55.Visible = True
            Label55.Top = CmdPrtSend.Top - ScrRate * 1200
            Label55.Left = ScrRate2 * 300
            Label55.Width = ScrRate2 * 3800
            Label55.Height = ScrRate * 300
            ' The Label55 wording and the Text55 input limits follow CaseType. RT and SOIKON take
            ' a short name of up to 14 characters, and LAUREL takes a code of up to 8. Any other
            ' case gets a disabled one-character box.
            If CaseType = "RT" Or CaseType = "SOIKON" Then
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
            If CaseType = "RT" Or CaseType = "SOIKON" Then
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
            ''********************************
            ''   有不同的INDEX排序
            ''********************************
            If MAUT = "3" Or MAUT = "4" Then
                FramIndex.Visible = True
                FramIndex.Left = FramDci.Left
                FramIndex.Top = CmdPrtSend.Top - ScrRate * 800
                FramIndex.Height = ScrRate * 400
                FramIndex.Width = FramDci.Width
                FramIndex.Text = "索引順序"
                For i As Integer = 0 To 2
                    FramIndex.Controls("OptIndex" & i).Visible = True
                    FramIndex.Controls("OptIndex" & i).Top = ScrRate * 150
                    FramIndex.Controls("OptIndex" & i).Height = ScrRate * 275
                    FramIndex.Controls("OptIndex" & i).Width = ScrRate2 * 1800
                    ' Three index options, each 1800 wide, start at 300, 2100 and 3900 and end at
                    ' 5700. The two description options, each 2400 wide, start at 300 and 2700.
                    FramIndex.Controls("OptIndex" & i).Left = ScrRate2 * 300 + ScrRate2 * i * 1800
                Next
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"
                OptIndex2.Text = "原廠編號"

                FramDes.Visible = True
                FramDes.Left = FramDci.Left
                FramDes.Top = CmdPrtSend.Top - ScrRate * 400
                FramDes.Height = ScrRate * 400
                FramDes.Width = FramDci.Width
                FramDes.Text = "品名選項"
                For i As Integer = 0 To 1
                    FramDes.Controls("OptDes" & i).Visible = True
                    FramDes.Controls("OptDes" & i).Top = ScrRate * 150
                    FramDes.Controls("OptDes" & i).Height = ScrRate * 275
                    FramDes.Controls("OptDes" & i).Width = ScrRate2 * 2400
                    FramDes.Controls("OptDes" & i).Left = ScrRate2 * 300 + ScrRate2 * i * 2400
                Next
                OptDes0.Checked = True
                OptDes0.Text = "訂單品名"
                OptDes1.Text = "P/I品名"
            End If
        End If
        ' ======== EMAIL FORMAT
        If ExpTableStru.PRTFORM = "ODMAIL" Then
            ' The mail layout is a smaller window, 6800 wide, offset 500 down and 1800 right. It
            ' is 500 taller when MAUT is "3" or "4", matching the lower button row set further
            ' down.
            Me.Top = ScrRate * 500
            Me.Left = ScrRate2 * 1800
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
            ' FramNbr and FramDci stay hidden, but their geometry is still set because the visible
            ' frames and buttons take their positions from them. FramBnd.Left becomes 50 + 3800 +
            ' 50 = 3900, and FramDci becomes 3800 + 50 + 2700 = 6550 wide.
            FramNbr.Visible = False
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "列印編號選項:"
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
            FramBnd.Height = ScrRate * 1050
            FramBnd.Width = ScrRate2 * 2700
            ' In this layout FramBnd and FramKind are reused with different captions. They hold
            ' the ask-each-mail choice and the send-method choice, not brand and print mode.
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
            ' Sending directly or to the outbox and mailing to all factories at once are the
            ' preselected defaults.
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
                ' FramDci.Top is 350 + 2200 + 50 = 2600, so the buttons land at 4500 when MAUT is
                ' "3" or "4" and at 3500 otherwise.
                CmdPrtSend.Top = FramDci.Top + 1900 * ScrRate
            Else
                CmdPrtSend.Top = FramDci.Top + 900 * ScrRate
            End If
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            ' The buttons take 2.5 and 1.5 fifths of 6550: 3275 and 1965 wide. Together they cover
            ' 5240 of the frame width.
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
        ' Runs for every PRTFORM value, but only the two layouts above make Text50 visible before
        ' focusing it.
        Text50.Focus()
    End Sub
#End Region
End Class
