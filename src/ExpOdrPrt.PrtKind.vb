' Lays out and pre-fills the option screen of the ExpOdrPrt form for the output type held in
' ExpTableStru.PRTFORM. PrtKind first calls ControlHide and ControlHide2. For ODPRNT, ODRPICTURE,
' ODRBIG and CHOITEMPRT it then builds a full-height panel of option frames, text boxes and two
' buttons, and for ODMAIL a smaller mail panel. Each position and size is a base figure multiplied
' by ProSinMdl01.ScrRate for vertical values or ScrRate2 for horizontal ones, and most controls
' are placed from ones set just before them, so the order of the assignments is part of the
' layout. Defaults and captions also depend on ProSinMdl01.CaseType, MAUT and Version and on
' ExpTableStru.MPUMK, which are read here and so should hold their values before the call.
Partial Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrtKind only moves controls and sets their captions and defaults; it reads no user input.
    ''' The two PRTFORM blocks are separate If statements rather than an ElseIf, but they test
    ''' different values, so at most one of them runs. For any other PRTFORM only the hide calls and
    ''' the final Focus take effect.
    ''' </summary>
    Sub PrtKind()

        ' ControlHide and ControlHide2 run before any layout, so every visibility set below
        ' overrides whatever state they leave behind.
        ControlHide()
        ControlHide2()
        ' Four form codes share one layout, and within it only the OptKind captions tell ODPRNT
        ' apart from the other three. At ScrRate = ScrRate2 = 1 the form sits at the origin, 9600
        ' wide by 7200 high.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "ODRBIG" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            Me.Top = ProSinMdl01.ScrRate * 0
            Me.Left = ProSinMdl01.ScrRate2 * 0
            Me.Height = ProSinMdl01.ScrRate * 7200
            Me.Width = ProSinMdl01.ScrRate2 * 9600

            ' For CaseType "RT", Label50 is narrowed from 3600 to 2500 and Text50 from 1500 to
            ' 1000, so the barcode question fits on the same row. At scale 1, Text50 starts at 100
            ' + 2500 = 2600, Label57 at 3600 and Text57 at 5100, and the row ends at 5350.
            If ProSinMdl01.CaseType = "RT" Then
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ProSinMdl01.ScrRate2 * 100
                Label50.Top = ProSinMdl01.ScrRate * 0
                Label50.Height = ProSinMdl01.ScrRate * 300
                Label50.Width = ProSinMdl01.ScrRate2 * 2500

                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ProSinMdl01.ScrRate2 * 1000
                ' The default header code is shown pre-filled, and MaxLength 8 lets a longer code
                ' be typed over it.
                Text50.Text = "A000"
                Text50.MaxLength = 8

                Label57.Visible = True
                Label57.Text = "是否印條碼(Y/N) ?"
                Label57.Left = Text50.Left + Text50.Width
                Label57.Top = ProSinMdl01.ScrRate * 0
                Label57.Height = ProSinMdl01.ScrRate * 300
                Label57.Width = ProSinMdl01.ScrRate2 * 1500

                Text57.Visible = True
                Text57.Left = Label57.Left + Label57.Width
                Text57.Top = ProSinMdl01.ScrRate * 0
                Text57.Height = ProSinMdl01.ScrRate * 300
                Text57.Width = ProSinMdl01.ScrRate2 * 250
                ' Text57 takes a single character and defaults to N; nothing in this method checks
                ' which letter is typed.
                Text57.Text = "N"
                Text57.MaxLength = 1

            Else
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ProSinMdl01.ScrRate2 * 300
                Label50.Top = ProSinMdl01.ScrRate * 0
                Label50.Height = ProSinMdl01.ScrRate * 300
                Label50.Width = ProSinMdl01.ScrRate2 * 3600

                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ProSinMdl01.ScrRate2 * 1500
                Text50.Text = "A000"
                Text50.MaxLength = 8
            End If

            ' From here on, each frame is placed from the one before it, so changing one frame's
            ' Top or size shifts everything chained to it. At scale 1: FramNbr.Top = 0 + 350 =
            ' 350, FramBnd.Left = 50 + 3000 + 50 = 3100, FramKind.Top = 350 + 1050 + 100 = 1500,
            ' and FramDci.Top = 350 + 2200 + 50 = 2600.
            FramNbr.Visible = True
            FramNbr.Top = Label50.Top + (ProSinMdl01.ScrRate * 350)
            FramNbr.Left = ProSinMdl01.ScrRate2 * 50
            FramNbr.Height = ProSinMdl01.ScrRate * 2200
            FramNbr.Width = ProSinMdl01.ScrRate2 * 3000
            FramNbr.Text = "列印編號選項:"

            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + (ProSinMdl01.ScrRate2 * 50)
            FramBnd.Height = ProSinMdl01.ScrRate * 1050
            FramBnd.Width = ProSinMdl01.ScrRate2 * 2700
            FramBnd.Text = "廠牌型式選項:"

            FramKind.Visible = True
            FramKind.Top = FramBnd.Top + FramBnd.Height + (100 * ProSinMdl01.ScrRate)
            FramKind.Left = FramBnd.Left
            FramKind.Height = ProSinMdl01.ScrRate * 1050
            FramKind.Width = ProSinMdl01.ScrRate2 * 2700
            FramKind.Text = "列印方式:"

            FramDci.Visible = True
            FramDci.Top = FramNbr.Top + FramNbr.Height + (50 * ProSinMdl01.ScrRate)
            FramDci.Left = FramNbr.Left
            FramDci.Height = ProSinMdl01.ScrRate * 400
            ' FramDci spans both columns, 3000 + 50 + 2700 = 5750 at scale 1. FrameAcnt, FramOmk,
            ' FramIndex, FramDes and the two buttons take their widths from this figure, and
            ' FramQty repeats the same sum.
            FramDci.Width = FramNbr.Width + (ProSinMdl01.ScrRate2 * 50) + FramBnd.Width
            FramDci.Text = "小數點位數"

            Dim T As Integer
            ' One loop lays out two option groups: all eleven OptNbr buttons and, while T is below
            ' 5, the five OptDci buttons. The buttons are looked up by name inside their frame, so
            ' each OptNbrN and OptDciN must be a child of that frame; a missing name yields
            ' Nothing and the property assignment throws.
            For T = 0 To 10
                FramNbr.Controls("OptNbr" & T).Visible = True
                ' OptNbr0 to OptNbr5 fill the left column. OptNbr6 to OptNbr10 fill the right
                ' column, restarting at the top: T = 7 gives Top = (7 - 6) * 300 + 250 = 550 at
                ' scale 1, level with OptNbr1.
                If T < 6 Then
                    FramNbr.Controls("OptNbr" & T).Top = ((ProSinMdl01.ScrRate * T * 300) + (250 * ProSinMdl01.ScrRate))
                    ' Left is built from FramNbr.Left, the frame's own offset on the form, plus
                    ' 50, which gives 100 at scale 1. The right column sits at 50 + 1550 = 1600.
                    FramNbr.Controls("OptNbr" & T).Left = FramNbr.Left + (ProSinMdl01.ScrRate2 * 50)
                    FramNbr.Controls("OptNbr" & T).Width = ProSinMdl01.ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & T).Height = ProSinMdl01.ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & T).Top = ((ProSinMdl01.ScrRate * (T - 6) * 300) + (250 * ProSinMdl01.ScrRate))
                    FramNbr.Controls("OptNbr" & T).Left = FramNbr.Left + (ProSinMdl01.ScrRate2 * 1550)
                    FramNbr.Controls("OptNbr" & T).Width = ProSinMdl01.ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & T).Height = ProSinMdl01.ScrRate * 290
                End If
                If T < 5 Then
                    FramDci.Controls("OptDci" & T).Visible = True
                    FramDci.Controls("OptDci" & T).Top = ProSinMdl01.ScrRate * 100
                    ' The five decimal options sit in one row, 940 apart, starting at 1000. T = 4
                    ' starts at 4760 and ends at 5700, just inside FramDci's 5750 width at scale
                    ' 1.
                    FramDci.Controls("OptDci" & T).Left = (ProSinMdl01.ScrRate2 * T * 940) + (ProSinMdl01.ScrRate2 * 1000)
                    FramDci.Controls("OptDci" & T).Height = ProSinMdl01.ScrRate * 290
                    FramDci.Controls("OptDci" & T).Width = ProSinMdl01.ScrRate2 * 940
                End If
            Next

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
            ' The default selections are OptNbr1 for the numbering choice and OptDci2 for the
            ' decimal choice.
            OptNbr1.Checked = True

            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            OptDci2.Checked = True

            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ProSinMdl01.ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ProSinMdl01.ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ProSinMdl01.ScrRate2 * 2500
            FramBnd.Controls("OptBnd1").Text = "加印廠牌型式"

            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + (400 * ProSinMdl01.ScrRate)
            FramBnd.Controls("OptBnd2").Left = ProSinMdl01.ScrRate2 * 100
            FramBnd.Controls("OptBnd2").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ProSinMdl01.ScrRate2 * 2500
            FramBnd.Controls("OptBnd2").Text = "不加印廠牌型式"
            ' OptBnd2 is the preselected brand option in this layout.
            OptBnd2.Checked = True

            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ProSinMdl01.ScrRate * 250
            FramKind.Controls("OptKind1").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind1").Width = ProSinMdl01.ScrRate2 * 2500
            ' ODPRNT gets the printing wording for OptKind1 and OptKind2, and the other three
            ' forms in this branch get the sending wording. OptKind1 is preselected either way.
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramKind.Controls("OptKind1").Text = "全部工廠一次印"
            Else
                FramKind.Controls("OptKind1").Text = "全部工廠一次傳"
            End If
            OptKind1.Checked = True

            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + (400 * ProSinMdl01.ScrRate)
            FramKind.Controls("OptKind2").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind2").Width = ProSinMdl01.ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Then
                FramKind.Controls("OptKind2").Text = "選出某些工廠來印"
            Else
                FramKind.Controls("OptKind2").Text = "選出某些工廠來傳"
            End If


            ' FrameAcnt copies FramDci's left, width and height and sits 450 below it (3050 at
            ' scale 1). FramOmk repeats this pattern 450 further down (3500).
            FrameAcnt.Visible = True
            FrameAcnt.Top = FramDci.Top + (ProSinMdl01.ScrRate * 450)
            FrameAcnt.Height = FramDci.Height
            FrameAcnt.Width = FramDci.Width
            FrameAcnt.Left = FramDci.Left
            FrameAcnt.Text = "工廠折扣"

            FrameAcnt.Controls("OptAcnt1").Visible = True
            FrameAcnt.Controls("OptAcnt1").Top = ProSinMdl01.ScrRate * 100
            FrameAcnt.Controls("OptAcnt1").Left = ProSinMdl01.ScrRate2 * 1000
            FrameAcnt.Controls("OptAcnt1").Height = ProSinMdl01.ScrRate * 290
            FrameAcnt.Controls("OptAcnt1").Width = ProSinMdl01.ScrRate2 * 2000
            FrameAcnt.Controls("OptAcnt1").Text = "不要重算折扣"

            FrameAcnt.Controls("OptAcnt2").Visible = True
            FrameAcnt.Controls("OptAcnt2").Top = ProSinMdl01.ScrRate * 100
            FrameAcnt.Controls("OptAcnt2").Left = ProSinMdl01.ScrRate2 * 3000
            FrameAcnt.Controls("OptAcnt2").Height = ProSinMdl01.ScrRate * 290
            FrameAcnt.Controls("OptAcnt2").Width = ProSinMdl01.ScrRate2 * 2000
            FrameAcnt.Controls("OptAcnt2").Text = "要重算折扣"

            ' OptAcnt2 is preselected except when CaseType is LAUREL and MPUMK is "P". In that
            ' single case this method checks neither OptAcnt option and leaves both as they were.
            If ProSinMdl01.CaseType <> "LAUREL" Then
                OptAcnt2.Checked = True
            Else
                If ExpTableStru.MPUMK <> "P" Then
                    OptAcnt2.Checked = True
                End If
            End If

            FramOmk.Visible = True
            FramOmk.Top = FrameAcnt.Top + (450 * ProSinMdl01.ScrRate)
            FramOmk.Height = FrameAcnt.Height
            FramOmk.Width = FrameAcnt.Width
            FramOmk.Left = FrameAcnt.Left
            FramOmk.Text = "附註條件"

            FramOmk.Controls("OptOmk1").Visible = True
            FramOmk.Controls("OptOmk1").Top = ProSinMdl01.ScrRate * 100
            FramOmk.Controls("OptOmk1").Left = ProSinMdl01.ScrRate2 * 1000
            FramOmk.Controls("OptOmk1").Height = ProSinMdl01.ScrRate * 290
            FramOmk.Controls("OptOmk1").Width = ProSinMdl01.ScrRate2 * 2000
            FramOmk.Controls("OptOmk1").Text = "附註條件不要重調"


            FramOmk.Controls("OptOmk2").Visible = True
            FramOmk.Controls("OptOmk2").Top = ProSinMdl01.ScrRate * 100
            FramOmk.Controls("OptOmk2").Left = ProSinMdl01.ScrRate2 * 3000
            FramOmk.Controls("OptOmk2").Height = ProSinMdl01.ScrRate * 290
            FramOmk.Controls("OptOmk2").Width = ProSinMdl01.ScrRate2 * 2000
            FramOmk.Controls("OptOmk2").Text = "重調一般附註條件"

            ' Unlike the discount default, this one ignores CaseType: MPUMK "P" selects OptOmk1,
            ' and any other value selects OptOmk2.
            If ExpTableStru.MPUMK <> "P" Then
                OptOmk2.Checked = True
            Else
                OptOmk1.Checked = True
            End If

            ' FrameStk is explicitly hidden in this layout.
            FrameStk.Visible = False

            Label51.Visible = True
            Label51.BorderStyle = BorderStyle.FixedSingle
            Label51.Text = "系統內定倉庫地址代碼如右, 可於此修改 !"
            Label51.Left = ProSinMdl01.ScrRate2 * 300
            ' Label51 sits 450 below FramOmk (3950 at scale 1), and the action buttons are
            ' anchored 2450 below it. The rows between them are positioned upward from the buttons
            ' rather than downward from Label51.
            Label51.Top = FramOmk.Top + (450 * ProSinMdl01.ScrRate)
            Label51.Height = ProSinMdl01.ScrRate * 300
            Label51.Width = ProSinMdl01.ScrRate2 * 3800

            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = ProSinMdl01.ScrRate2 * 1500
            Text51.Text = "A0000"
            Text51.MaxLength = 8

            CmdPrtSend.Visible = True
            ' CmdPrtSend.Top (6400 at scale 1) anchors the lower block. Label56 or Label53 sits
            ' 2000 above it, FramQty 1600, Label55 1200, FramIndex 800 and FramDes 400, so moving
            ' the buttons moves all of these rows.
            CmdPrtSend.Top = Label51.Top + (ProSinMdl01.ScrRate * 2450)
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ProSinMdl01.ScrRate * 400
            ' Each button takes half of FramDci's width. The "/" operator divides in floating
            ' point, and the result is converted back to the integer Width, so an odd width gets
            ' rounded; at scale 1, 5750 / 2 = 2875 exactly.
            CmdPrtSend.Width = FramDci.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn0.Visible = True
            CmdReturn0.Top = Label51.Top + (ProSinMdl01.ScrRate * 2450)
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ProSinMdl01.ScrRate * 400
            CmdReturn0.Width = FramDci.Width / 2
            CmdReturn0.Text = "回前一畫面"

            ' Text53 is given 14000 before the CaseType split, so it holds that value in both
            ' cases, although only the non-RT branch makes Text53 visible. The integer is
            ' converted implicitly to text.
            Text53.Text = 14000
            ' RT shows the Label56/Text56 pair in the row that other case types use for
            ' Label53/Text53.
            If ProSinMdl01.CaseType = "RT" Then
                Dim Mpumk = ""
                ' Trim lets an MPUMK padded with spaces still match "P" and disable Text56; the
                ' other MPUMK tests in this method compare the value as it is.
                Mpumk = Trim(ExpTableStru.MPUMK)
                If Mpumk = "P" Then
                    Text56.Enabled = False
                Else
                    Text56.Enabled = True
                End If

                Label56.Visible = True
                Label56.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 2000)
                Label56.Left = ProSinMdl01.ScrRate2 * 300
                Label56.Width = ProSinMdl01.ScrRate2 * 3800
                Label56.Height = ProSinMdl01.ScrRate * 300
                Label56.Text = "第一次轉訂單自動填入客戶訂單別號-1-2-3..."

                Text56.Visible = True
                Text56.Top = Label56.Top
                Text56.Left = Label56.Left + Label56.Width
                Text56.Height = Label56.Height
                Text56.Width = ProSinMdl01.ScrRate2 * 2500
                ' Text56 is cleared on every call and accepts up to 14 characters.
                Text56.Text = ""
                Text56.MaxLength = 14
            Else

                Label53.Visible = True
                Label53.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 2000)
                Label53.Left = ProSinMdl01.ScrRate2 * 300
                Label53.Width = ProSinMdl01.ScrRate2 * 3800
                Label53.Height = ProSinMdl01.ScrRate * 300
                Label53.Text = "EXCEL 印表高度是固定的 !!  此處沒用了 !!"

                Text53.Visible = True
                Text53.Top = Label53.Top
                Text53.Left = Label53.Left + Label53.Width
                Text53.Height = Label53.Height
                Text53.Width = ProSinMdl01.ScrRate2 * 1500
                Text53.Text = 14000
            End If
            FramQty.Visible = True
            FramQty.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 1600)
            FramQty.Left = FramNbr.Left
            FramQty.Width = FramNbr.Width + (ProSinMdl01.ScrRate2 * 50) + FramBnd.Width
            FramQty.Height = ProSinMdl01.ScrRate * 350
            FramQty.Text = "列印數量:"

            FramQty.Controls("OptQty0").Visible = True
            FramQty.Controls("OptQty0").Top = ProSinMdl01.ScrRate * 75
            FramQty.Controls("OptQty0").Left = ProSinMdl01.ScrRate2 * 2000
            FramQty.Controls("OptQty0").Height = ProSinMdl01.ScrRate * 290
            FramQty.Controls("OptQty0").Width = ProSinMdl01.ScrRate2 * 2000
            FramQty.Controls("OptQty0").Text = "要扣出貨數量"

            FramQty.Controls("OptQty1").Visible = True
            FramQty.Controls("OptQty1").Top = ProSinMdl01.ScrRate * 75
            FramQty.Controls("OptQty1").Left = ProSinMdl01.ScrRate2 * 4000
            FramQty.Controls("OptQty1").Height = ProSinMdl01.ScrRate * 290
            FramQty.Controls("OptQty1").Width = ProSinMdl01.ScrRate2 * 2000
            FramQty.Controls("OptQty1").Text = "不要扣出貨數量"
            ' OptQty0 is the preselected quantity option.
            OptQty0.Checked = True

            ' Text54 receives a currency code chosen by Version and a 3-character limit; its
            ' position and visibility are not set here.
            If ProSinMdl01.Version = "CN" Then
                Text54.Text = "RMB"
            Else
                Text54.Text = "NT$"
            End If
            Text54.MaxLength = 3

            Label55.Visible = True
            Label55.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 1200)
            Label55.Left = ProSinMdl01.ScrRate2 * 300
            Label55.Width = ProSinMdl01.ScrRate2 * 3800
            Label55.Height = ProSinMdl01.ScrRate * 300
            ' Label55's prompt and Text55's limits both depend on CaseType. RT allows 14
            ' characters and LAUREL 8, while any other case type gets a disabled box limited to 1
            ' character.
            If ProSinMdl01.CaseType = "RT" Then
                Label55.Text = "附註條件如需統一由某一客戶代替GENERAL者, 請輸其簡名"
            ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                Label55.Text = "附註條件如需統一由某一CODE代替GENERAL者, 請輸其代碼"
            Else
                Label55.Text = "此處無用途"
            End If

            Text55.Visible = True
            Text55.Top = Label55.Top
            Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height
            Text55.Width = ProSinMdl01.ScrRate2 * 1300
            If ProSinMdl01.CaseType = "RT" Then
                Text55.Text = ""
                Text55.MaxLength = 14
            ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                Text55.Text = ""
                Text55.MaxLength = 8
            Else
                Text55.Text = ""
                Text55.MaxLength = 1
                Text55.Enabled = False
            End If

            ' The index-order and description frames appear only when MAUT is "3" or "4";
            ' otherwise this method leaves them as they were.
            If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                FramIndex.Visible = True
                FramIndex.Left = FramDci.Left
                FramIndex.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 800)
                FramIndex.Height = ProSinMdl01.ScrRate * 400
                FramIndex.Width = FramDci.Width
                FramIndex.Text = "索引順序"

                ' The three OptIndex buttons are placed 1800 apart from 300, giving lefts of 300,
                ' 2100 and 3900 at scale 1, and the last one ends at 5700. OptIndex0 is the
                ' default. FramDes below spaces its two buttons 2400 apart, at 300 and 2700.
                For T = 0 To 2
                    FramIndex.Controls("OptIndex" & T).Visible = True
                    FramIndex.Controls("OptIndex" & T).Top = ProSinMdl01.ScrRate * 150
                    FramIndex.Controls("OptIndex" & T).Height = ProSinMdl01.ScrRate * 275
                    FramIndex.Controls("OptIndex" & T).Width = ProSinMdl01.ScrRate2 * 1800
                    FramIndex.Controls("OptIndex" & T).Left = (ProSinMdl01.ScrRate2 * 300) + (ProSinMdl01.ScrRate2 * T * 1800)
                Next
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"
                OptIndex2.Text = "原廠編號"

                FramDes.Visible = True
                FramDes.Left = FramDci.Left
                FramDes.Top = CmdPrtSend.Top - (ProSinMdl01.ScrRate * 400)
                FramDes.Height = ProSinMdl01.ScrRate * 400
                FramDes.Width = FramDci.Width
                FramDes.Text = "品名選項"

                For T = 0 To 1
                    FramDes.Controls("OptDes" & T).Visible = True
                    FramDes.Controls("OptDes" & T).Top = ProSinMdl01.ScrRate * 150
                    FramDes.Controls("OptDes" & T).Height = ProSinMdl01.ScrRate * 275
                    FramDes.Controls("OptDes" & T).Width = ProSinMdl01.ScrRate2 * 2400
                    FramDes.Controls("OptDes" & T).Left = (ProSinMdl01.ScrRate2 * 300) + (ProSinMdl01.ScrRate2 * T * 2400)
                Next
                OptDes0.Checked = True
                OptDes0.Text = "訂單品名"
                OptDes1.Text = "P/I品名"
            End If
        End If

        ' The mail layout uses a smaller form at (1800, 500), 6800 wide, made 500 taller when MAUT
        ' is "3" or "4".
        If ExpTableStru.PRTFORM = "ODMAIL" Then
            Me.Top = ProSinMdl01.ScrRate * 500
            Me.Left = ProSinMdl01.ScrRate2 * 1800
            If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                Me.Height = ProSinMdl01.ScrRate * 5650
            Else
                Me.Height = ProSinMdl01.ScrRate * 5150
            End If
            Me.Width = ProSinMdl01.ScrRate2 * 6800

            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ProSinMdl01.ScrRate2 * 300
            Label50.Top = ProSinMdl01.ScrRate * 0
            Label50.Height = ProSinMdl01.ScrRate * 300
            Label50.Width = ProSinMdl01.ScrRate2 * 3600

            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ProSinMdl01.ScrRate2 * 1500
            Text50.Text = "A000"
            Text50.MaxLength = 8

            ' FramNbr and FramDci are hidden here but still positioned, because FramBnd, FramKind,
            ' CmdPrtSend and CmdReturn0 take their coordinates from them; dropping these
            ' assignments would shift the visible controls. At scale 1, FramNbr.Width 3800 puts
            ' FramBnd at 50 + 3800 + 50 = 3900.
            FramNbr.Visible = False
            FramNbr.Top = Label50.Top + (ProSinMdl01.ScrRate * 350)
            FramNbr.Left = ProSinMdl01.ScrRate2 * 50
            FramNbr.Height = ProSinMdl01.ScrRate * 2200
            FramNbr.Width = ProSinMdl01.ScrRate2 * 3800
            FramNbr.Text = "列印編號選項:"

            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + (ProSinMdl01.ScrRate2 * 50)
            FramBnd.Height = ProSinMdl01.ScrRate * 1050
            FramBnd.Width = ProSinMdl01.ScrRate2 * 2700
            FramBnd.Text = "是否逐封詢問"

            FramKind.Visible = True
            FramKind.Top = FramBnd.Top + FramBnd.Height + (100 * ProSinMdl01.ScrRate)
            FramKind.Left = FramBnd.Left
            FramKind.Height = ProSinMdl01.ScrRate * 1050
            FramKind.Width = ProSinMdl01.ScrRate2 * 2700
            FramKind.Text = "寄送方式:"

            FramDci.Visible = False
            FramDci.Top = FramNbr.Top + FramNbr.Height + (50 * ProSinMdl01.ScrRate)
            FramDci.Left = FramNbr.Left
            FramDci.Height = ProSinMdl01.ScrRate * 500
            ' FramDci.Width = 3800 + 50 + 2700 = 6550 at scale 1, which is the basis for the two
            ' button widths below.
            FramDci.Width = FramNbr.Width + (50 * ProSinMdl01.ScrRate2) + FramBnd.Width
            FramDci.Text = "小數點位數"

            ' The FramBnd and FramKind option buttons are reused with mail captions, and OptBnd2
            ' and OptKind1 are again the defaults.
            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ProSinMdl01.ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ProSinMdl01.ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ProSinMdl01.ScrRate2 * 2500
            FramBnd.Controls("OptBnd1").Text = "每一封詢問"

            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + (400 * ProSinMdl01.ScrRate)
            FramBnd.Controls("OptBnd2").Left = ProSinMdl01.ScrRate2 * 100
            FramBnd.Controls("OptBnd2").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ProSinMdl01.ScrRate2 * 2500
            FramBnd.Controls("OptBnd2").Text = "直接寄出或送到寄件夾"
            OptBnd2.Checked = True

            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ProSinMdl01.ScrRate * 250
            FramKind.Controls("OptKind1").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind1").Width = ProSinMdl01.ScrRate2 * 2500
            FramKind.Controls("OptKind1").Text = "全部工廠一次寄"
            OptKind1.Checked = True

            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + (400 * ProSinMdl01.ScrRate)
            FramKind.Controls("OptKind2").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind2").Width = ProSinMdl01.ScrRate2 * 2500
            FramKind.Controls("OptKind2").Text = "選某幾家工廠寄"

            CmdPrtSend.Visible = True
            ' The buttons sit 900 below FramDci.Top (2600 + 900 = 3500 at scale 1), or 1900 below
            ' (4500) when MAUT is "3" or "4"; in that case the form height grows by only 500.
            If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                CmdPrtSend.Top = FramDci.Top + (1900 * ProSinMdl01.ScrRate)
            Else
                CmdPrtSend.Top = FramDci.Top + (900 * ProSinMdl01.ScrRate)
            End If
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ProSinMdl01.ScrRate * 400
            ' The two buttons share four fifths of FramDci's width in a 2.5 to 1.5 ratio. At scale
            ' 1 that gives 6550 / 5 * 2.5 = 3275 and 6550 / 5 * 1.5 = 1965, so together they end
            ' 1310 short of the frame's right edge.
            CmdPrtSend.Width = (FramDci.Width / 5) * 2.5
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn0.Visible = True
            If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                CmdReturn0.Top = FramDci.Top + (1900 * ProSinMdl01.ScrRate)
            Else
                CmdReturn0.Top = FramDci.Top + (900 * ProSinMdl01.ScrRate)
            End If
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ProSinMdl01.ScrRate * 400
            CmdReturn0.Width = (FramDci.Width / 5) * 1.5
            CmdReturn0.Text = "回前一畫面"
        End If
        ' This runs for every PRTFORM. Both branches make Text50 visible; for any other form
        ' value, Focus only takes effect if Text50 can already receive focus.
        Me.Text50.Focus()
    End Sub

End Class
