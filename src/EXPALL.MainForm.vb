' MainForm builds the main screen and then decides, from the licence fields in ProSinMdl01,
' whether startup continues. It runs the hide routines, FirstTime and Distfile first, then lays
' out the footer labels, a help or tutor area and a top row of module buttons, all scaled by
' ScrRate (vertical) and ScrRate2 (horizontal). It then branches on NeedReg, DayOver and HdWrong,
' and the branch either calls MainForm2, calls RequestReg, shows a message, or ends the program.
' MainForm2 checks the first department option on its first call and routes by GoVer and NetOrSin
' to DptAsk or FstPwChk. UserChk either shows a login form or, in BIG mode, fills in a fixed user
' and calls AdoPwdChk directly.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form
    '------------------
    Public Sub MainForm()

        ' The hide calls and FirstTime run before any layout below, and every control this method
        ' uses is made visible after them.
        Call ControlHide()
        Call ControlHide2() 'TEXT箭頭用
        Call FirstTime()
        If PwdSta <> "" Then
        Else
        End If
        ' BUILD is set before Distfile is called, so Distfile already sees it as "Y".
        BUILD = "Y"
        Call Distfile()
        Label10.Visible = True
        ' Footer labels sit in two touching rows of height 350. With ScrRate 1, Label10 is at top
        ' 5500 and Label11 at 5850 (5500 + 350).
        Label10.Left = ScrRate2 * 0
        Label10.Top = ScrRate * 5500
        Label10.Height = ScrRate * 350
        Label10.Width = ScrRate2 * 2500
        Label10.Text = "範例一號貿易公司"

        Label11.Visible = True
        Label11.Left = ScrRate2 * 0
        Label11.Top = ScrRate * 5850
        Label11.Height = ScrRate * 350
        Label11.Width = ScrRate2 * 2500
        Label11.Text = "範例二號貿易公司"

        ' When TST is "Y", Label12 and Label13 are neither shown nor positioned here, so they keep
        ' whatever state they had before.
        If TST = "Y" Then
        Else
            Label12.Visible = True
            Label12.Left = ScrRate2 * 2500
            Label12.Top = ScrRate * 5500
            Label12.Height = ScrRate * 350
            Label12.Width = ScrRate2 * 2500
            Label12.Text = "電話: 02-55550100"

            Label13.Visible = True
            Label13.Left = ScrRate2 * 2500
            Label13.Top = ScrRate * 5850
            Label13.Height = ScrRate * 350
            Label13.Width = ScrRate2 * 2500
            Label13.Text = "傳真: 02-55550199"

        End If

        ' With ScrRate2 1, the right column starts at 5500. The middle column runs from 2500 to
        ' 5000, which leaves a gap of 500.
        Label14.Visible = True
        Label14.Left = ScrRate2 * 5500
        Label14.Top = ScrRate * 5500
        Label14.Height = ScrRate * 350
        Label14.Width = ScrRate2 * 4500
        Label14.Text = "E-MAIL: contact@mail.example"

        Label15.Visible = True
        Label15.Left = ScrRate2 * 5500
        Label15.Top = ScrRate * 5850
        Label15.Height = ScrRate * 350
        Label15.Width = ScrRate2 * 4500
        Label15.Text = "網站: https://www.company.example"

        ' Only the ENT, PRO, STD and FREE codes get the video button. Any other CaseType gets
        ' CmdMenu in the same place and size instead.
        If CaseType = "ENT" Or CaseType = "PRO" Or CaseType = "STD" Or CaseType = "FREE" Then
            BtnWatchMv.Visible = True
            BtnWatchMv.ForeColor = Color.Red
            BtnWatchMv.Top = ScrRate * 4800
            BtnWatchMv.Left = ScrRate2 * 7500
            BtnWatchMv.Height = ScrRate * 400
            BtnWatchMv.Width = ScrRate2 * 1800
            BtnWatchMv.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            BtnWatchMv.Text = "觀看本系統教學影片"
        Else
            CmdMenu.Visible = True
            CmdMenu.Top = ScrRate * 4800
            CmdMenu.Left = ScrRate2 * 7500
            CmdMenu.Height = ScrRate * 400
            CmdMenu.Width = ScrRate2 * 1800
            CmdMenu.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            CmdMenu.Text = "如何操作本系統說明"
        End If
        ' In BIG mode CmdMenu is hidden but still positioned, because CmdDoBig and the CmdShow
        ' buttons take their Top from it. With ScrRate 1 that gives CmdMenu 4800, CmdDoBig 4300,
        ' CmdShow0 3800 (500 × 2) and CmdShow1 3300 (500 × 3).
        If NETORSIN = "BIG" Then
            LblExp0.Visible = False
            CmdMenu.Visible = False
            CmdMenu.Top = ScrRate * 4800
            CmdMenu.Left = ScrRate2 * 7500
            CmdMenu.Height = ScrRate * 400
            CmdMenu.Width = ScrRate2 * 1800
            CmdDoBig.Visible = True
            CmdDoBig.Font = New System.Drawing.Font("細明體", FontRate * 9)
            CmdDoBig.Top = CmdMenu.Top - (ScrRate * 500)
            CmdDoBig.Left = ScrRate2 * 8300
            CmdDoBig.Width = ScrRate2 * 1200
            CmdDoBig.Height = ScrRate * 400
            CmdDoBig.BackColor = Color.Azure
            CmdDoBig.ForeColor = Color.Red
            CmdDoBig.Text = "系統AI自動教學"
            ' The name lookup searches only the form's own Controls collection, so CmdShow0 and
            ' CmdShow1 must sit directly on the form and not inside a container.
            For n = 0 To 1 '為了要加Cmd模組 20170918
                Me.Controls("CmdShow" & n).Visible = True
                Me.Controls("CmdShow" & n).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("CmdShow" & n).Top = CmdMenu.Top - (ScrRate * 500 * (n + 2))
                Me.Controls("CmdShow" & n).Left = ScrRate2 * 8400
                Me.Controls("CmdShow" & n).Width = ScrRate2 * 1100
                Me.Controls("CmdShow" & n).Height = ScrRate * 400
            Next n
            CmdShow0.ForeColor = Color.Blue
            CmdShow1.ForeColor = Color.Red
            CmdShow0.Text = "進入互動教學模式"
            ' When DayOver is "Y", CmdShow1 is both hidden and disabled, and its Text is left
            ' unset. Otherwise it is enabled and given its caption, while its visibility comes
            ' from the loop above.
            If ProSinMdl01.DayOver = "Y" Then
                CmdShow1.Visible = False
                CmdShow1.Enabled = False
            Else
                CmdShow1.Enabled = True
                CmdShow1.Text = "關閉教學模式"
            End If
        End If

        ' The top row uses 600-wide slots with Left = 600 × k for k from 0 to 14. With ScrRate2 1,
        ' CmdQtStm starts at 0 and CmdExit at 8400; CmdExit is 870 wide, so the row ends at 9270.
        CmdQtStm.Visible = True
        CmdQtStm.Top = ScrRate * 0
        CmdQtStm.Left = ScrRate2 * 0
        CmdQtStm.Width = ScrRate2 * 600
        CmdQtStm.Height = ScrRate * 400
        CmdQtStm.Text = "報價"
        CmdPiStm.Visible = True
        CmdPiStm.Top = ScrRate * 0
        CmdPiStm.Left = ScrRate2 * 600 * 1
        CmdPiStm.Width = ScrRate2 * 600
        CmdPiStm.Height = ScrRate * 400
        CmdPiStm.Text = "官票"
        CmdFaStm.Visible = True
        CmdFaStm.Top = ScrRate * 0
        CmdFaStm.Left = ScrRate2 * 600 * 2
        CmdFaStm.Width = ScrRate2 * 600
        CmdFaStm.Height = ScrRate * 400
        CmdFaStm.Text = "工廠"
        CmdOdrStm.Visible = True
        CmdOdrStm.Top = ScrRate * 0
        CmdOdrStm.Left = ScrRate2 * 600 * 3
        CmdOdrStm.Width = ScrRate2 * 600
        CmdOdrStm.Height = ScrRate * 400
        CmdOdrStm.Text = "訂單"
        CmdCstmStm.Visible = True
        CmdCstmStm.Top = ScrRate * 0
        CmdCstmStm.Left = ScrRate2 * 600 * 4
        CmdCstmStm.Width = ScrRate2 * 600
        CmdCstmStm.Height = ScrRate * 400
        CmdCstmStm.Text = "客戶"
        CmdCntyStm.Visible = True
        CmdCntyStm.Top = ScrRate * 0
        CmdCntyStm.Left = ScrRate2 * 600 * 5
        CmdCntyStm.Width = ScrRate2 * 600
        CmdCntyStm.Height = ScrRate * 400
        CmdCntyStm.Text = "國家"
        CmdAllData.Visible = True
        CmdAllData.Top = ScrRate * 0
        CmdAllData.Left = ScrRate2 * 600 * 6
        CmdAllData.Width = ScrRate2 * 600
        CmdAllData.Height = ScrRate * 400
        CmdAllData.Text = "總檔"
        CmdPkg.Visible = True
        CmdPkg.Top = ScrRate * 0
        CmdPkg.Left = ScrRate2 * 600 * 7
        CmdPkg.Width = ScrRate2 * 600
        CmdPkg.Height = ScrRate * 400
        CmdPkg.Text = "船務1"
        CmdPkg2.Visible = True
        CmdPkg2.Top = ScrRate * 0
        CmdPkg2.Left = ScrRate2 * 600 * 8
        CmdPkg2.Width = ScrRate2 * 600
        CmdPkg2.Height = ScrRate * 400
        CmdPkg2.Text = "船務2"
        CmdPay.Visible = True
        CmdPay.Top = ScrRate * 0
        CmdPay.Left = ScrRate2 * 600 * 9
        CmdPay.Width = ScrRate2 * 600
        CmdPay.Height = ScrRate * 400
        CmdPay.Text = "收付"
        CmdStk.Visible = True
        CmdStk.Top = ScrRate * 0
        CmdStk.Left = ScrRate2 * 600 * 10
        CmdStk.Width = ScrRate2 * 600
        CmdStk.Height = ScrRate * 400
        CmdStk.Text = "庫存"
        CmdStat.Visible = True
        CmdStat.Top = ScrRate * 0
        CmdStat.Left = ScrRate2 * 600 * 11
        CmdStat.Width = ScrRate2 * 600
        CmdStat.Height = ScrRate * 400
        CmdStat.Text = "統計"
        CmdMtnStm.Visible = True
        CmdMtnStm.Top = ScrRate * 0
        CmdMtnStm.Left = ScrRate2 * 600 * 12
        CmdMtnStm.Width = ScrRate2 * 600
        CmdMtnStm.Height = ScrRate * 400
        CmdMtnStm.Text = "系統"
        CmdCmb.Visible = True
        CmdCmb.Top = ScrRate * 0
        CmdCmb.Left = ScrRate2 * 600 * 13
        CmdCmb.Width = ScrRate2 * 600
        CmdCmb.Height = ScrRate * 400
        CmdCmb.Text = ""
        CmdExit.Visible = True
        CmdExit.Top = ScrRate * 0
        CmdExit.Left = ScrRate2 * 600 * 14
        CmdExit.Width = ScrRate2 * 870
        CmdExit.Height = ScrRate * 400
        CmdExit.Text = "結  束"

        If ProSinMdl01.NeedReg = "Y" Then

        Else

        End If
        '檢查是否到期
        If ProSinMdl01.DayOver <> "Y" Then
            ' The warning covers the last ten days before Enddate: Now is not yet past Enddate,
            ' but Now plus 10 days is. For example, an Enddate of the 20th at noon triggers it
            ' from just after noon on the 10th.
            If Now <= ProSinMdl01.Enddate And _
               Now.AddDays(10) > ProSinMdl01.Enddate Then
                ' Label19 gets an edition-specific payment notice. Any CaseType other than ENT,
                ' PRO or STD shows the label with whatever text it already had.
                Label19.Visible = True
                Label19.ForeColor = Color.Blue
                Label19.Top = ScrRate * 1000
                Label19.Left = ScrRate2 * 1000
                Label19.Height = ScrRate * 2200
                Label19.Width = ScrRate2 * 7800
                If ProSinMdl01.CaseType = "ENT" Then
                    Label19.Text = "您的使用時間即將到期. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf &
               "你使用的是[企業版] 一年 NT$9,600.-- + 稅 NT$480.-- = NT$10,080.--  " & vbCrLf & vbCrLf &
               "請將上述金額匯款至: " & vbCrLf & vbCrLf &
               "    華南商業銀行中華路分行  " & vbCrLf &
               "    帳號: 000-00-000000-0  " & vbCrLf &
               "    戶名: 範例二號貿易公司 " & vbCrLf &
               "     " & vbCrLf &
               "匯款後請將匯款通知e-mail到 contact@mail.example 或 傳真至 02-55550199 ! " & vbCrLf &
               "務請告知您的 產品金鑰: " & ProSinMdl01.Mkey & " " & vbCrLf & vbCrLf &
               "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                End If
                If ProSinMdl01.CaseType = "PRO" Then
                    Label19.Text = "您的使用時間即將到期. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf &
               "你使用的是[專業版] 一年 NT$6,000.-- + 稅 NT$300.-- = NT$6,300.--  " & vbCrLf & vbCrLf &
               "請將上述金額匯款至: " & vbCrLf & vbCrLf &
               "    華南商業銀行中華路分行 " & vbCrLf &
               "    帳號: 000-00-000000-0  " & vbCrLf &
               "    戶名: 範例二號貿易公司 " & vbCrLf &
               "     " & vbCrLf &
               "匯款後請將匯款通知e-mail到 contact@mail.example 或 傳真至 02-55550199 ! " & vbCrLf &
               "務請告知您的 產品金鑰: " & ProSinMdl01.Mkey & " " & vbCrLf & vbCrLf &
               "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                End If
                If ProSinMdl01.CaseType = "STD" Then
                    Label19.Text = "您的使用時間即將到期. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf &
               "你使用的是[簡易版] 一年 NT$2,400.-- + 稅 NT$120.-- = NT$2,520.--  " & vbCrLf & vbCrLf &
               "請將上述金額匯款至: " & vbCrLf & vbCrLf &
               "    華南商業銀行中華路分行 " & vbCrLf &
               "    帳號: 000-00-000000-0  " & vbCrLf &
               "    戶名: 範例二號貿易公司 " & vbCrLf &
               "     " & vbCrLf &
               "匯款後請將匯款通知e-mail到 contact@mail.example 或 傳真至 02-55550199 ! " & vbCrLf &
               "務請告知您的 產品金鑰: " & ProSinMdl01.Mkey & " " & vbCrLf & vbCrLf &
               "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                End If
                ' MsgBox blocks until it is closed, so the notice in Label19 stays on screen only
                ' while the box is open and is hidden right after.
                MsgBox("您的使用期限將於 " & ProSinMdl01.Enddate & " 到期 ! ")
                Label19.Visible = False
            End If
        End If
        '結束檢查到期
        If ProSinMdl01.NeedReg = "N" Then

            '------------改變為用 系統日期檔  20140928--------
            If ProSinMdl01.DayOver = "Y" Then

                ' With NeedReg "N" and the period over, only this message appears. MainForm2 is
                ' not called, so no password step follows.
                MsgBox("您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !")
            Else

                '---------------------------------------------
                If ProSinMdl01.HdWrong = "Y" Then
                    ' After this message the End statement stops the whole program, so nothing
                    ' after it in MainForm runs on this path.
                    MsgBox("此系統並非裝於此電腦, 如因重裝 WINDOWS 系統而出現此畫面時, 請以傳真" & _
                    "將產品序號傳至本公司, 傳真須加蓋公司大小章. 本公司確認身份後將告之處理方法.")
                    End
                Else

                    ' Dir returns an empty string when PIRECORD.MDB is missing from OperDir, and
                    ' only then is AdoPiRcFile called. DD is cleared before MainForm2 in both
                    ' branches that continue.
                    If Trim(Dir$(ProSinMdl01.OperDir & "PIRECORD.MDB", FileAttribute.Normal)) = "" Then
                        Call AdoPiRcFile()
                    End If
                    ProSinMdl01.DD = ""
                    Call MainForm2()
                End If
            End If
        Else
            ' With registration needed and HdWrong "Y", only the Label19 notice is shown. Neither
            ' MainForm2 nor RequestReg is called, so startup stops at this screen.
            If ProSinMdl01.HdWrong = "Y" Then
                Label19.Visible = True
                Label19.Top = ScrRate * 1000
                Label19.Left = ScrRate2 * 900
                Label19.Height = ScrRate * 2200
                Label19.Width = ScrRate2 * 7800
                Label19.Text = "此系統原非裝於此電腦, 如因重裝 WINDOWS 系統而出現此畫面時, 請以傳真" & vbCrLf & _
                "將產品序號傳至本公司, 傳真須加蓋公司大小章. 確認身份後依下列方法處理" & vbCrLf & vbCrLf
            Else
                If ProSinMdl01.DayOver = "Y" Then
                    ' After expiry, BIG mode always continues. Other modes continue only when MAUT
                    ' is "0" and Mkey is not empty; any other combination goes to RequestReg.
                    If ProSinMdl01.NETORSIN = "BIG" Then
                        Call MainForm2()
                    Else


                        If ProSinMdl01.MAUT = "0" And ProSinMdl01.Mkey <> "" Then
                            Call MainForm2()

                        Else
                            RequestReg()
                        End If
                    End If
                Else
                    If Trim(Dir$(ProSinMdl01.OperDir & "PIRECORD.MDB", FileAttribute.Normal)) = "" Then
                        Call AdoPiRcFile()
                    End If
                    ProSinMdl01.DD = ""
                    Call MainForm2()
                End If
            End If
        End If
        ' T1 is reset on every path through MainForm except the HdWrong case, which ends the
        ' program before reaching this line.
        T1 = 0
    End Sub
    '--------------------------------
    Public Sub MainForm2()
        ' DptBgn works as a first-call flag. While it is Nothing, Option11 is checked once, and
        ' later calls leave the department choice as the user set it.
        If DptBgn = Nothing Then
            DptBgn = "Y"
            Option11.Checked = True
        Else
            DptBgn = DptBgn
        End If
        ' Only the NET and NOTE versions pass through the department checks. Every other GoVer
        ' goes straight to FstPwChk.
        If ProSinMdl01.GoVer = "NET" Or ProSinMdl01.GoVer = "NOTE" Then
            ' A NetOrSin of "SIN" on the NET or NOTE path leads only to this message, with no
            ' password check after it.
            If ProSinMdl01.NetOrSin = "SIN" Then
                MsgBox("您的網路主機尚未設定好, 請到 [系統] 功能中的[區域網路版路徑設定] 功能中去設定 !!" & vbCrLf &
                "* 請去看 教學影片 # 1 [13分53秒處]")
            Else
                ' "NET1" is handled as a single department, so department 1 is chosen without
                ' asking. Other values, such as "NET2" set by the Option handlers, call DptAsk
                ' instead.
                If ProSinMdl01.NetOrSin <> "NET1" Then
                    Call DptAsk()
                Else
                    ProSinMdl01.DptChoose = "1"

                    If ProSinMdl01.TST = "Y" Then
                        Call FstPwChk()
                    Else
                        Call FstPwChk() '<-- 20170918
                    End If

                End If
            End If
        Else
            If ProSinMdl01.TST = "Y" Then
                Call FstPwChk()
            Else
                Call FstPwChk() '<-- 20170918
            End If

        End If

    End Sub

    Public Sub SharePath()


    End Sub

    Public Sub UserChk()
        ' Outside BIG mode a login form is built. In BIG mode the form is skipped and the check
        ' runs with fixed values.
        If ProSinMdl01.NetOrSin <> "BIG" Then
            Label110.Visible = True
            ' Both rows are 400 tall and 400 apart (1700 and 2100), so they touch. The inputs
            ' start at 3500, which is 1500 plus the 2000 label width, so each box follows its
            ' label directly.
            Label110.Top = 1700 * ProSinMdl01.ScrRate
            Label110.Left = 1500 * ProSinMdl01.ScrRate2
            Label110.Height = 400 * ProSinMdl01.ScrRate
            Label110.Width = 2000 * ProSinMdl01.ScrRate2
            Label110.Text = "請輸入使用者名稱"

            Text10.Visible = True
            Text10.BorderStyle = BorderStyle.FixedSingle
            Text10.Top = 1700 * ProSinMdl01.ScrRate
            Text10.Left = 3500 * ProSinMdl01.ScrRate2
            Text10.Height = 400 * ProSinMdl01.ScrRate
            Text10.Width = 2000 * ProSinMdl01.ScrRate2
            ' Both the user name and the password are limited to 15 characters of typed input.
            Text10.MaxLength = 15
            Text10.Text = ""

            Label111.Visible = True
            Label111.Top = 2100 * ProSinMdl01.ScrRate
            Label111.Left = 1500 * ProSinMdl01.ScrRate2
            Label111.Height = 400 * ProSinMdl01.ScrRate
            Label111.Width = 2000 * ProSinMdl01.ScrRate2
            Label111.Text = "請輸入使用者密碼"

            Text11.Visible = True
            Text11.BorderStyle = BorderStyle.FixedSingle
            Text11.Top = 2100 * ProSinMdl01.ScrRate
            Text11.Left = 3500 * ProSinMdl01.ScrRate2
            Text11.Height = 400 * ProSinMdl01.ScrRate
            Text11.Width = 2000 * ProSinMdl01.ScrRate2
            Text11.MaxLength = 15
            Text11.Text = ""

            Text11.PasswordChar = "*"

            Label112.Visible = True
            Label112.Top = 1700 * ProSinMdl01.ScrRate
            ' The hint labels start where each text box ends. With ScrRate2 1 that is 3500 + 2000
            ' = 5500, so they follow any scaling of the boxes.
            Label112.Left = Text10.Left + Text10.Width
            Label112.Height = 400 * ProSinMdl01.ScrRate
            Label112.Width = 4000 * ProSinMdl01.ScrRate2
            Label112.Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Label112.Text = "如果您從未設定過使用者, 請輸入 USER "

            Label113.Visible = True
            Label113.Top = 2100 * ProSinMdl01.ScrRate
            Label113.Left = Text11.Left + Text11.Width
            Label113.Height = 400 * ProSinMdl01.ScrRate
            Label113.Width = 4000 * ProSinMdl01.ScrRate2
            Label113.Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Label113.Text = "不用密碼, 直接按 Enter 鍵 或 PageDown 鍵"

            BtnEnter.Visible = True
            ' BtnEnter's top is 750 below the password box's top. Since that box is 400 tall, this
            ' leaves a 350 gap between them.
            BtnEnter.Top = Text11.Top + (ScrRate * 750)
            BtnEnter.Left = Text11.Left
            BtnEnter.Height = ScrRate * 400
            BtnEnter.Width = Text11.Width
            BtnEnter.ForeColor = Color.Blue
            BtnEnter.Font = New System.Drawing.Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            BtnEnter.Text = "或輸好點此進入系統"
            ' Focus goes to the user-name box so typing starts there.
            Text10.Focus()
        Else
            ' In BIG mode the user is fixed to USER with an empty password, the same pair the hint
            ' labels tell new users to enter.
            Text10.Text = "USER"
            Text11.Text = ""
            AdoPwdChk()
        End If

    End Sub


End Class
