' Builds a print-option screen in code, scaling every position and size by ScrRate (vertical) and
' ScrRate2 (horizontal) so the same unit numbers work at any scale. PkInvPrtKind reads
' ExpTableStru.PRTFORM and CaseType. It then lays out a header-code label and box across the top,
' three option frames side by side with a fourth frame under the third, and a full-width decimals
' frame. Two command buttons and two totals lines go at the bottom. Option buttons inside the
' frames are found by name through each frame's Controls collection, so those named children must
' exist in those frames. The totals lines read TAMTINV, TAMTCBC, TAMT, TTPKG, TTMEA and TTGW, so
' these must hold current values before the call.
Partial Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the print options for the current ExpTableStru.PRTFORM. CaseType "RT" offers
    ''' fewer numbering choices and uses different default selections.
    ''' </summary>
    Public Sub PkInvPrtKind()
        ' ControlHide runs first for every PRTFORM, before any branch decides what to show.
        ControlHide()
        ' PKPRNT and WTPRNT fall into the empty branch, so nothing is laid out or captioned for
        ' them here and only the final focus call runs.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Then
        Else
            Dim I As Integer

            ' Apart from the numbering visibility and the default choices, both
            ' branches set the same positions and captions. A change to one layout usually needs
            ' the same change in the other.
            If CaseType = "RT" Then
                ' The form is 5800 tall by 9600 wide in unscaled units, which leaves room for the
                ' totals lines placed at 4800 and 5200 after the If.
                Me.Top = ScrRate * 100
                Me.Left = ScrRate2 * 0

                Me.Height = ScrRate * 5800
                Me.Width = ScrRate2 * 9600
                ' The five caption checks are independent Ifs, so a PRTFORM that matches none of
                ' them leaves Me.Text as it was before the call.
                If ExpTableStru.PRTFORM = "JALRINEX" Then
                    Me.Text = "JALRINEX INVOICE 資料印表 "
                End If
                If ExpTableStru.PRTFORM = "XLSCBC" Then
                    Me.Text = "JALRINEX INVOICE 資料轉 EXCEL "
                End If
                If ExpTableStru.PRTFORM = "ORIGEN" Then
                    Me.Text = "原 產 地 證 明 資料印表 [全國商總]"
                End If
                If ExpTableStru.PRTFORM = "ORIGEB" Then
                    Me.Text = "原 產 地 證 明 資料印表 [省商會]"
                End If
                If ExpTableStru.PRTFORM = "ORIGEC" Then
                    Me.Text = "原 產 地 證 明 資料印表 [北市商會]"
                End If

                ' In the header row Label50 spans 1000 to 4600 horizontally. Text50 starts where
                ' the label ends, at 4600, and shares its top and height so the two read as one
                ' line.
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
                ' Text50 is reset to A000 on every call, which discards any earlier edit.
                ' MaxLength 8 limits only what the user types, not this assignment.
                Text50.Text = "A000"
                Text50.MaxLength = 8
                ' In unscaled units FramNbr spans 50–3850, FramDes 3900–5300 and FramBnd
                ' 5350–7150, with 50 between neighbours. All three start at top 350, just below
                ' the 300-high header row.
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
                ' FramDci sits 50 below FramNbr's bottom, at 350 + 2400 + 50 = 2800. Its 7300
                ' width runs from 50 to 7350, under all three columns.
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
                ' FramKind stacks under FramBnd at 350 + 1000 + 100 = 1450, and its 1300 height
                ' ends at 2750, level with the bottoms of FramNbr and FramDes.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"
                For I = 0 To 20

                    ' OptNbr buttons form three columns of seven: 0–6, 7–13 and 14–20, each row
                    ' 275 high starting at 300. For example, I = 3 is column one, row 3, so Top =
                    ' 3 × 275 + 300 = 1125, times ScrRate.
                    If I <= 6 Then
                        ' In RT the only visible choices are 0–5 and 20; every combination button
                        ' from 6 to 19 is hidden but still positioned.
                        If I = 6 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    ElseIf I > 6 And I <= 13 Then
                        FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                        ' Column two uses I − 7 for the row. I = 9 gives row 2, so Top = 2 × 275 +
                        ' 300 = 850 and Left = FramNbr.Left + 1250. I = 13 gives row 6, ending at
                        ' 1950 + 275 = 2225, inside FramNbr's 2400 height.
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1250
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I = 20 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                        End If
                        ' Column three uses I − 14, so OptNbr20 is row 6 of that column, and in RT
                        ' it is the only visible button there.
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    End If
                    ' The decimal buttons sit in one row at Left = 1500 + 940 × I. I = 4 gives
                    ' 5260, and with width 940 it ends at 6200, inside the 7300-wide frame.
                    If I < 5 Then
                        FramDci.Controls("OptDci" & CStr(I)).Visible = True
                        FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 150
                        FramDci.Controls("OptDci" & CStr(I)).Left = I * 940 * ScrRate2 + ScrRate2 * 1500
                        FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 250
                        FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                    End If
                Next I
                ' Captions are set by index after the loop, so they follow column order:
                ' single-source numbers at 0–5, two-source combinations at 6–19, and 20 for
                ' printing no number.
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
                ' RT defaults are 押匯編號, 押匯品名 and 押 匯 價. The other layout defaults to JALRINEX 編號, JALRINEX
                ' 品名 and 報關[JALRINEX]價. Both use two decimals and no brand line.
                OptNbr0.Checked = True
                ' The OptDci captions read none, one, two, three and four, so OptDciN stands for N
                ' decimal places, and OptDci2 is checked as the default.
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                OptDci2.Checked = True
                ' Description buttons stack at Top = 300 + 450 × I, so OptDes3 sits at 1650 and
                ' ends at 1950, inside FramDes's 2400 height. FramDes must hold OptDes0–OptDes3 by
                ' those names.
                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 450
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300
                Next I
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes1.Checked = True
                ' Brand buttons are reached by name in FramBnd. OptBnd2 sits 275 below OptBnd1
                ' and, as the choice that leaves out the brand line, is checked as the default.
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
                ' OptKind1–3 are referenced directly rather than through FramKind.Controls. They
                ' stack 300 apart from 250, and the last ends at 850 + 250 = 1100, within
                ' FramKind's 1300.
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "報關[JALRINEX]價"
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
                ' CmdPrtSend starts at FramDci.Top + 600 = 3400 and is 3800 + 1400 + 100 = 5300
                ' wide, so it ends at 5350, exactly where CmdReturn begins. CmdReturn takes
                ' FramBnd's 1800 width and ends at 7150, like FramBnd.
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

            Else
                Me.Top = ScrRate * 100
                Me.Left = ScrRate2 * 0

                Me.Height = ScrRate * 5800
                Me.Width = ScrRate2 * 9600
                If ExpTableStru.PRTFORM = "JALRINEX" Then
                    Me.Text = "JALRINEX INVOICE 資料印表 "
                End If
                If ExpTableStru.PRTFORM = "XLSCBC" Then
                    Me.Text = "JALRINEX INVOICE 資料轉 EXCEL "
                End If
                If ExpTableStru.PRTFORM = "ORIGEN" Then
                    Me.Text = "原 產 地 證 明 資料印表 [全國商總]"
                End If
                If ExpTableStru.PRTFORM = "ORIGEB" Then
                    Me.Text = "原 產 地 證 明 資料印表 [省商會]"
                End If
                If ExpTableStru.PRTFORM = "ORIGEC" Then
                    Me.Text = "原 產 地 證 明 資料印表 [北市商會]"
                End If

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
                ' As in the RT layout, the header code goes back to A000 on every call.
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
                ' All 21 OptNbr buttons are made visible in this layout, so the combination
                ' choices 6–19 fill the three columns as well.
                For I = 0 To 20

                    If I <= 6 Then
                        If I = 6 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    ElseIf I > 6 And I <= 13 Then
                        FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1250
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I = 20 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 14) * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    End If
                    If I < 5 Then
                        FramDci.Controls("OptDci" & CStr(I)).Visible = True
                        FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 150
                        FramDci.Controls("OptDci" & CStr(I)).Left = I * 940 * ScrRate2 + ScrRate2 * 1500
                        FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 250
                        FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                    End If
                Next I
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
                ' In this layout the defaults follow JALRINEX: JALRINEX 編號 here, with JALRINEX 品名 and 報關[JALRINEX]價
                ' below.
                OptNbr1.Checked = True
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                OptDci2.Checked = True
                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 450
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300
                Next I
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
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
            ' Both layouts share the totals lines, placed after the If. Label40 sits at 4800 and
            ' Label41 at 5200, each 300 high and the full 9600 wide, which leaves 300 free at the
            ' bottom of the 5800-high form.
            Label40.Visible = True
            Label40.Top = ScrRate * 4800
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 9600
            ' Only TAMTINV gets thousands separators and at most two decimals, so 1234567.5 shows
            ' as 1,234,567.5. TAMTCBC goes through CStr and TAMT is joined as is, so both use the
            ' default conversion to text.
            Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & CStr(TAMTCBC) & "  [成交價]: " & TAMT

            Label41.Visible = True
            Label41.Top = ScrRate * 5200
            Label41.Left = ScrRate2 * 0
            Label41.Height = ScrRate * 300
            Label41.Width = ScrRate2 * 9600
            ' Package count, measurement and gross weight are joined without any number
            ' formatting, so they appear in the default text form of their values.
            Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
        End If
        ' Runs for every PRTFORM, PKPRNT and WTPRNT included, to put the cursor in the header-code
        ' box. If Text50 cannot take focus, Focus returns False and nothing else happens.
        Text50.Focus()
    End Sub

End Class
