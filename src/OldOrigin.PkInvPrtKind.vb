' Lays out and fills the OldOrigin form as an option screen for printing or exporting invoice and
' certificate-of-origin data, or leaves it untouched for the PKPRNT and WTPRNT forms. PkInvPrtKind
' reads ExpTableStru.PRTFORM to pick the window title and CaseType to pick one of two
' near-identical layouts: a header-code box, then frames for numbering, description, brand,
' unit-price and decimal-place options, then a start and a return button. After either layout it
' writes the grand totals TAMTINV, TAMTCBC, TAMT, TTPKG, TTMEA and TTGW into two labels at the
' bottom. Those totals must be computed before the call, since they are only read here. Every
' path, including the PKPRNT/WTPRNT one, ends by moving focus to Text50.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every position and size below is a base number multiplied by ScrRate for vertical values
    ''' (Top, Height) or by ScrRate2 for horizontal ones (Left, Width). The worked numbers in these
    ''' comments take both as 1. Option controls are reached by name through their frame's Controls
    ''' collection. Looking up a name that is not a direct child of that frame gives Nothing, and
    ''' the next property access then throws.
    ''' </summary>
    Public Sub PkInvPrtKind()
        ' Runs before the PRTFORM test, so it happens for every form type, including the two that
        ' skip all of the layout below.
        ControlHide()
        ' PKPRNT and WTPRNT fall through the empty branch. No control is laid out or filled for
        ' them, and only the Text50.Focus call at the end still runs.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Then
        Else
            ' One loop counter is shared by the numbering, decimal-place and description loops.
            Dim i As Integer
            ' The RT and non-RT layouts differ in which numbering options are visible, and in the
            ' default number, description and price choices.
            If CaseType = "RT" Then
                ' RT layout. From the numbering options, only the six single sources (0–5) and "no
                ' number" (20) are shown. Defaults are OptNbr0, OptDes1 and OptKind2.
                Top = ScrRate * 100
                Left = ScrRate2 * 0
                ' This height matches the non-RT layout, so the totals lines below, placed at the
                ' same Top values in both layouts, fit inside the form.
                Height = ScrRate * 5800
                Width = ScrRate2 * 9600
                ' Each title test is independent. A PRTFORM value matching none of the five leaves
                ' the form's Text as it was.
                If ExpTableStru.PRTFORM = "JALRINEX" Then Me.Text = "JALRINEX INVOICE 資料印表 "
                If ExpTableStru.PRTFORM = "XLSCBC" Then Me.Text = "JALRINEX INVOICE 資料轉 EXCEL "
                If ExpTableStru.PRTFORM = "ORIGEN" Then Me.Text = "原 產 地 證 明 資料印表 [全國商總]"
                If ExpTableStru.PRTFORM = "ORIGEB" Then Me.Text = "原 產 地 證 明 資料印表 [省商會]"
                If ExpTableStru.PRTFORM = "ORIGEC" Then Me.Text = "原 產 地 證 明 資料印表 [北市商會]"
                ' Row 0 holds the header-code prompt. Text50 starts right after it: Left 1000 +
                ' Width 3600 gives Left 4600 for Text50.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 1000
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3600
                ' Text50 is prefilled with A000 and limited to 8 characters. The user can
                ' overwrite it, and it receives focus at the end.
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "A000"
                Text50.MaxLength = 8
                ' FramNbr sits 350 below the header row, so with Label50.Top 0 its Top is 350.
                ' FramDes and FramBnd share that Top and are chained to the right, each 50 past
                ' the previous frame's right edge.
                FramNbr.Visible = True
                FramNbr.Top = Label50.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' FramDes.Left = 50 + 3800 + 50 = 3900.
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                ' FramDci spans the width under the tall frames: Top = 350 + 2400 + 50 = 2800.
                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                ' FramBnd.Left = 3900 + 1400 + 50 = 5350. FramKind below uses the same Left and
                ' starts at 350 + 1000 + 100 = 1450.
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"
                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"

                ' One pass places the 21 numbering options in a three-column grid of seven rows
                ' each. It also places the five decimal-place options while i is 0 to 4.
                For i = 0 To 20
                    ' Column 1, indices 0–6, row = i. Top = 300 + 275·i, so OptNbr6 lands at 1950,
                    ' and its bottom at 2225 stays inside FramNbr's height of 2400.
                    If i <= 6 Then
                        If i = 6 Then
                            FramNbr.Controls("OptNbr" & CStr(i)).Visible = False
                        Else
                            FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * i * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    ElseIf i > 6 And i <= 13 Then
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = False
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 7) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 1250
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    ElseIf i = 20 Then
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    Else
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = False
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    End If
                    ' Decimal-place options sit in one row across FramDci: Left = 1500 + 940·i.
                    ' OptDci0 is at 1500, OptDci4 at 5260 with its right edge at 6200, inside the
                    ' 7300 frame.
                    If i < 5 Then
                        FramDci.Controls("OptDci" & CStr(i)).Visible = True
                        FramDci.Controls("OptDci" & CStr(i)).Top = ScrRate * 150
                        FramDci.Controls("OptDci" & CStr(i)).Left = i * 940 * ScrRate2 + ScrRate2 * 1500
                        FramDci.Controls("OptDci" & CStr(i)).Height = ScrRate * 250
                        FramDci.Controls("OptDci" & CStr(i)).Width = ScrRate2 * 940
                    End If
                Next i
                ' Captions are set for all 21 numbering options in both layouts, including the
                ' ones hidden above. Only Visible differs between layouts.
                FramNbr.Controls("OptNbr" & CStr(0)).Text = "押匯編號"
                FramNbr.Controls("OptNbr" & CStr(1)).Text = "JALRINEX 編號"
                FramNbr.Controls("OptNbr" & CStr(2)).Text = "原廠編號"
                FramNbr.Controls("OptNbr" & CStr(3)).Text = "公司編號"
                FramNbr.Controls("OptNbr" & CStr(4)).Text = "工廠編號"
                FramNbr.Controls("OptNbr" & CStr(5)).Text = "客戶編號"
                FramNbr.Controls("OptNbr" & CStr(6)).Text = "押匯+原廠"
                FramNbr.Controls("OptNbr" & CStr(7)).Text = "押匯+公司"
                FramNbr.Controls("OptNbr" & CStr(8)).Text = "押匯+工廠"
                FramNbr.Controls("OptNbr" & CStr(9)).Text = "押匯+客戶"
                FramNbr.Controls("OptNbr" & CStr(10)).Text = "JALRINEX +原廠"
                FramNbr.Controls("OptNbr" & CStr(11)).Text = "JALRINEX +公司"
                FramNbr.Controls("OptNbr" & CStr(12)).Text = "JALRINEX +工廠"
                FramNbr.Controls("OptNbr" & CStr(13)).Text = "JALRINEX +客戶"
                FramNbr.Controls("OptNbr" & CStr(14)).Text = "原廠+公司"
                FramNbr.Controls("OptNbr" & CStr(15)).Text = "原廠+工廠"
                FramNbr.Controls("OptNbr" & CStr(16)).Text = "原廠+客戶"
                FramNbr.Controls("OptNbr" & CStr(17)).Text = "公司+工廠"
                FramNbr.Controls("OptNbr" & CStr(18)).Text = "公司+客戶"
                FramNbr.Controls("OptNbr" & CStr(19)).Text = "工廠+客戶"
                FramNbr.Controls("OptNbr" & CStr(20)).Text = "不印編號"
                ' The RT default numbering is option 0, which is always visible in this layout.
                OptNbr0.Checked = True

                ' Decimal-place captions run from none to four places. Option 2 (two places) is
                ' the default in both layouts.
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                OptDci2.Checked = True
                ' Description options stack at Top = 300 + 450·i. The last one (i = 3) is at 1650,
                ' bottom 1950, inside FramDes's 2400.
                For i = 0 To 3
                    FramDes.Controls("OptDes" & CStr(i)).Visible = True
                    FramDes.Controls("OptDes" & CStr(i)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(i)).Top = ScrRate * 300 + ScrRate * i * 450
                    FramDes.Controls("OptDes" & CStr(i)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(i)).Height = ScrRate * 300
                Next
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                ' The RT default description is option 1. The non-RT layout uses option 2 instead.
                OptDes1.Checked = True
                ' The brand options are reached through FramBnd.Controls by name but checked
                ' through the OptBnd2 field, so both must refer to the same control. OptBnd2 sits
                ' 275 below OptBnd1, at 525, bottom 775, inside the 1000-high frame.
                FramBnd.Controls("OptBnd1").Visible = True
                FramBnd.Controls("OptBnd1").Top = ScrRate * 250
                FramBnd.Controls("OptBnd1").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd1").Height = ScrRate * 250
                FramBnd.Controls("OptBnd1").Width = ScrRate2 * 1700
                FramBnd.Controls("OptBnd1").Text = "加印廠牌型式"
                FramBnd.Controls("OptBnd2").Visible = True
                FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + ScrRate * 275
                FramBnd.Controls("OptBnd2").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd2").Height = ScrRate * 250
                FramBnd.Controls("OptBnd2").Width = ScrRate2 * 1700
                FramBnd.Controls("OptBnd2").Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                ' The price options are stacked 300 apart at 250, 550 and 850 inside FramKind. The
                ' last bottom is 1100, within its 1300 height.
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "報關[JALRINEX]價"
                ' The RT default price is option 2. It is checked before its layout is set, which
                ' does not affect the result.
                OptKind2.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 300
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                OptKind2.Text = "押 匯 價"
                OptKind3.Visible = True
                OptKind3.Top = OptKind2.Top + ScrRate * 300
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                ' The start button sits 600 below FramDci's Top: 2800 + 600 = 3400. It spans
                ' FramNbr and FramDes plus the 100 of gaps: 3800 + 1400 + 100 = 5300.
                CmdPrtSend.Visible = True
                CmdPrtSend.Top = FramDci.Top + ScrRate * 600
                CmdPrtSend.Left = FramNbr.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = FramNbr.Width + FramDes.Width + ScrRate2 * 100
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                ' CmdReturn starts at 50 + 5300 = 5350 and takes FramBnd's width of 1800. That
                ' lines it up exactly under FramBnd (Left 5350).
                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
            Else
                ' Non-RT layout. Geometry, titles and captions match the RT branch. It shows all
                ' 21 numbering options, and its defaults are OptNbr1, OptDes2 and OptKind1.
                Top = ScrRate * 100
                Left = ScrRate2 * 0
                Height = ScrRate * 5800
                Width = ScrRate2 * 9600
                If ExpTableStru.PRTFORM = "JALRINEX" Then Me.Text = "JALRINEX INVOICE 資料印表 "
                If ExpTableStru.PRTFORM = "XLSCBC" Then Me.Text = "JALRINEX INVOICE 資料轉 EXCEL "
                If ExpTableStru.PRTFORM = "ORIGEN" Then Me.Text = "原 產 地 證 明 資料印表 [全國商總]"
                If ExpTableStru.PRTFORM = "ORIGEB" Then Me.Text = "原 產 地 證 明 資料印表 [省商會]"
                If ExpTableStru.PRTFORM = "ORIGEC" Then Me.Text = "原 產 地 證 明 資料印表 [北市商會]"
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 1000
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
                FramNbr.Visible = True
                FramNbr.Top = Label50.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"
                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"

                ' Same grid as the RT loop: Top = 300 + 275·(row) and column offsets 50, 1250 and
                ' 2450. Every option is made visible here.
                For i = 0 To 20
                    If i <= 6 Then
                        If i = 6 Then
                            FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        Else
                            FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * i * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    ElseIf i > 6 And i <= 13 Then
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 7) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 1250
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    ElseIf i = 20 Then
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    Else
                        FramNbr.Controls("OptNbr" & CStr(i)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(i)).Top = ScrRate * (i - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(i)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(i)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(i)).Height = ScrRate * 275
                    End If
                    If i < 5 Then
                        FramDci.Controls("OptDci" & CStr(i)).Visible = True
                        FramDci.Controls("OptDci" & CStr(i)).Top = ScrRate * 150
                        FramDci.Controls("OptDci" & CStr(i)).Left = i * 940 * ScrRate2 + ScrRate2 * 1500
                        FramDci.Controls("OptDci" & CStr(i)).Height = ScrRate * 250
                        FramDci.Controls("OptDci" & CStr(i)).Width = ScrRate2 * 940
                    End If
                Next i
                FramNbr.Controls("OptNbr" & CStr(0)).Text = "押匯編號"
                FramNbr.Controls("OptNbr" & CStr(1)).Text = "JALRINEX 編號"
                FramNbr.Controls("OptNbr" & CStr(2)).Text = "原廠編號"
                FramNbr.Controls("OptNbr" & CStr(3)).Text = "公司編號"
                FramNbr.Controls("OptNbr" & CStr(4)).Text = "工廠編號"
                FramNbr.Controls("OptNbr" & CStr(5)).Text = "客戶編號"
                FramNbr.Controls("OptNbr" & CStr(6)).Text = "押匯+原廠"
                FramNbr.Controls("OptNbr" & CStr(7)).Text = "押匯+公司"
                FramNbr.Controls("OptNbr" & CStr(8)).Text = "押匯+工廠"
                FramNbr.Controls("OptNbr" & CStr(9)).Text = "押匯+客戶"
                FramNbr.Controls("OptNbr" & CStr(10)).Text = "JALRINEX +原廠"
                FramNbr.Controls("OptNbr" & CStr(11)).Text = "JALRINEX +公司"
                FramNbr.Controls("OptNbr" & CStr(12)).Text = "JALRINEX +工廠"
                FramNbr.Controls("OptNbr" & CStr(13)).Text = "JALRINEX +客戶"
                FramNbr.Controls("OptNbr" & CStr(14)).Text = "原廠+公司"
                FramNbr.Controls("OptNbr" & CStr(15)).Text = "原廠+工廠"
                FramNbr.Controls("OptNbr" & CStr(16)).Text = "原廠+客戶"
                FramNbr.Controls("OptNbr" & CStr(17)).Text = "公司+工廠"
                FramNbr.Controls("OptNbr" & CStr(18)).Text = "公司+客戶"
                FramNbr.Controls("OptNbr" & CStr(19)).Text = "工廠+客戶"
                FramNbr.Controls("OptNbr" & CStr(20)).Text = "不印編號"
                ' The non-RT default numbering is option 1.
                OptNbr1.Checked = True

                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                OptDci2.Checked = True
                For i = 0 To 3
                    FramDes.Controls("OptDes" & CStr(i)).Visible = True
                    FramDes.Controls("OptDes" & CStr(i)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(i)).Top = ScrRate * 300 + ScrRate * i * 450
                    FramDes.Controls("OptDes" & CStr(i)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(i)).Height = ScrRate * 300
                Next
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                ' The non-RT default description is option 2.
                OptDes2.Checked = True
                FramBnd.Controls("OptBnd1").Visible = True
                FramBnd.Controls("OptBnd1").Top = ScrRate * 250
                FramBnd.Controls("OptBnd1").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd1").Height = ScrRate * 250
                FramBnd.Controls("OptBnd1").Width = ScrRate2 * 1700
                FramBnd.Controls("OptBnd1").Text = "加印廠牌型式"
                FramBnd.Controls("OptBnd2").Visible = True
                FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + ScrRate * 275
                FramBnd.Controls("OptBnd2").Left = ScrRate2 * 50
                FramBnd.Controls("OptBnd2").Height = ScrRate * 250
                FramBnd.Controls("OptBnd2").Width = ScrRate2 * 1700
                FramBnd.Controls("OptBnd2").Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "報關[JALRINEX]價"
                ' The non-RT default price is option 1, checked right after its caption.
                OptKind1.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 300
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                OptKind2.Text = "押 匯 價"
                OptKind3.Visible = True
                OptKind3.Top = OptKind2.Top + ScrRate * 300
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                CmdPrtSend.Visible = True
                CmdPrtSend.Top = FramDci.Top + ScrRate * 600
                CmdPrtSend.Left = FramNbr.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = FramNbr.Width + FramDes.Width + ScrRate2 * 100
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
            End If

            ' The totals rows are placed after both layouts, at fixed Tops 4800 and 5200. They sit
            ' below the buttons, whose bottom is 3400 + 400 = 3800, and span the full 9600 form
            ' width.
            Label40.Visible = True                           '總金額
            Label40.Top = ScrRate * 4800
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 9600
            ' Only the payment amount gets the thousands pattern. For example, 1234567.5 shows as
            ' "1,234,567.5", 12.50 as "12.5" and 0 as "0". The JALRINEX and deal amounts are
            ' concatenated unformatted.
            Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & CStr(TAMTCBC) & "  [成交價]: " & TAMT
            ' Package, measurement and gross-weight totals are concatenated as-is, with no number
            ' format applied.
            Label41.Visible = True
            Label41.Top = ScrRate * 5200
            Label41.Left = ScrRate2 * 0
            Label41.Height = ScrRate * 300
            Label41.Width = ScrRate2 * 9600
            Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
        End If

        ' Runs on every path, including the PKPRNT/WTPRNT branch where no layout was done.
        Text50.Focus()
    End Sub

End Class
