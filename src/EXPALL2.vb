' Sets up the start-up form by scaling a layout drawn on a 9600 by 7200 unit grid to the current
' screen and making sure the working folders exist. It then calls CreateKey, DistFile, GetPcKey
' and ChkHdNbrExpiryDate. Only after those calls does it read MAUT, CaseType, Mkey and Enddate to
' pick the caption and decide which entry, purchase and help buttons appear. The CmdBusy handler
' later closes the introduction and re-enables the entry buttons.
Imports System.Math
Imports System.Environment
Imports ADODB

Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Private Sub EXPALL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.Default
        AutoSize = False
        AutoScroll = True

        ' ScrRate and ScrRate2 turn design units into pixels vertically and horizontally. On a
        ' 1920 by 1040 working area, ScrRate2 is 0.2 and ScrRate is about 0.144, so the 8000-unit
        ' form height below becomes about 1156 pixels.
        ScrRate = My.Computer.Screen.WorkingArea.Height / 7200
        ScrRate2 = My.Computer.Screen.WorkingArea.Width / 9600
        ' FontRate follows the width on tall screens and the height otherwise. For 1920x1040,
        ' 1080/1920 = 0.5625, so FontRate = 1040*15/7200 ≈ 2.17 and the 9-point buttons get about
        ' 19.5 points. For 1280x1000, the ratio is 0.8125, so FontRate = 1280*15/9600*0.8 = 1.6.
        If (My.Computer.Screen.WorkingArea.Height + 40) / My.Computer.Screen.WorkingArea.Width >= 0.75 Then
            FontRate = ((My.Computer.Screen.WorkingArea.Width * 15) / 9600) * 0.8
        Else
            FontRate = (My.Computer.Screen.WorkingArea.Height * 15) / 7200
        End If

        HNOrate = 1
        WNOrate = 1

        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha

        ' Dir$ with vbDirectory returns an empty string when the folder is missing. MkDir makes
        ' one level at a time, so below each parent is created before its child.
        If Trim$(Dir$("C:\TOPEXP", vbDirectory)) = "" Then
            MkDir("C:\TOPEXP")
        End If
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        NoDisp = "N"
        Version = "TW"

        PSWD = "S1F1A2A2S1SGS"
        ' When OPERATE is absent both levels are made; otherwise only a missing ALLDATA child is
        ' added.
        If Trim$(Dir$("C:\TOPEXP\OPERATE", vbDirectory)) = "" Then
            MkDir("C:\TOPEXP\OPERATE")
            MkDir("C:\TOPEXP\OPERATE\ALLDATA")
        Else
            If Trim$(Dir$("C:\TOPEXP\OPERATE\ALLDATA", vbDirectory)) = "" Then
                MkDir("C:\TOPEXP\OPERATE\ALLDATA")
            End If
        End If

        If Trim$(Dir$("C:\ProgramData", vbDirectory)) = "" Then
            MkDir("C:\ProgramData")
            MkDir("C:\ProgramData\Temp")
        Else
            If Trim$(Dir$("C:\ProgramData\Temp", vbDirectory)) = "" Then
                MkDir("C:\ProgramData\Temp")
            End If
        End If

        SOFTTYPE = "EXP"
        CreateKey()
        MAUT = MAUT
        CaseType = CaseType
        ' Any CaseType outside the four recognised codes forces MAUT to 4, which the caption below
        ' shows as the project edition with CaseType appended.
        If CaseType <> "ENT" And CaseType <> "PRO" And CaseType <> "STD" And CaseType <> "FREE" Then
            MAUT = "4"
        End If
        DistFile()

        If NeedReg = "N" Then
            TST = "N"
        End If
        If Trim$(Dir$("C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB")) = "" Then
        End If

        DistForm.Visible = False

        DistFile()
        ' GetPcKey runs only when a product key is present; a blank key instead reveals CmdChgVer
        ' further down.
        If Trim$(Mkey) <> "" Then
            GetPcKey()
        End If
        ChkHdNbrExpiryDate()

        ' One caption is chosen per MAUT value from 0 to 4; any other value leaves the designer's
        ' title unchanged.
        If MAUT = "0" Then
            Me.Text = "貿易尖兵出口作業系統[免費版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
        End If
        If MAUT = "1" Then
            Me.Text = "貿易尖兵出口作業系統[簡易版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
        End If

        If MAUT = "2" Then
            Me.Text = "貿易尖兵出口作業系統[專業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
        End If
        If MAUT = "3" Then
            Me.Text = "貿易尖兵出口作業系統[企業版]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
        End If
        If MAUT = "4" Then
            Me.Text = "貿易尖兵出口作業系統[專案版" & CaseType & "]" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & " 版  到期日: " & Enddate & "產品金鑰 " & Mkey
        End If


        ' The four main buttons share one row at design height 6000, each 1800 units wide,
        ' starting at 1200, 3000, 4800 and 6600, so they sit edge to edge.
        CmdSin.Visible = True
        CmdSin.Top = ScrRate * 6000
        CmdSin.Left = ScrRate2 * 1200
        CmdSin.Height = ScrRate * 600
        CmdSin.Width = ScrRate2 * 1800
        CmdSin.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdSin.Text = "點此進入單機版"

        CmdNet.Visible = True

        CmdNet.Top = ScrRate * 6000
        CmdNet.Left = ScrRate2 * 3000
        CmdNet.Height = ScrRate * 600
        CmdNet.Width = ScrRate2 * 1800
        CmdNet.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdNet.Text = "點此進入網路版"
        CmdNet.Enabled = True


        ' The fourth slot holds the tutorial-video button for the four recognised case types and
        ' the notebook-mode button for every other type.
        If CaseType = "ENT" Or CaseType = "PRO" Or CaseType = "STD" Or CaseType = "FREE" Then
            BtnWatchMv.Visible = True

            BtnWatchMv.ForeColor = System.Drawing.Color.Blue
            BtnWatchMv.Top = ScrRate * 6000
            BtnWatchMv.Left = ScrRate2 * 4800
            BtnWatchMv.Height = ScrRate * 600
            BtnWatchMv.Width = ScrRate2 * 1800
            BtnWatchMv.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            BtnWatchMv.Text = "觀看教學影片"
        Else
            CmdNoteBook.Enabled = True
            CmdNoteBook.Visible = True
            CmdNoteBook.Top = ScrRate * 6000
            CmdNoteBook.Left = ScrRate2 * 4800
            CmdNoteBook.Height = ScrRate * 600
            CmdNoteBook.Width = ScrRate2 * 1800
            CmdNoteBook.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            CmdNoteBook.Text = "NOTE BOOK版[出國用]"
            CmdNoteBook.Enabled = True
        End If

        CmdBig.Visible = True
        CmdBig.Top = ScrRate * 6000
        CmdBig.Left = ScrRate2 * 6600
        CmdBig.Height = ScrRate * 600
        CmdBig.Width = ScrRate2 * 1800
        CmdBig.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdBig.Text = "進教學及展示版"
        CmdBig.Enabled = True
        ' Only ENT, PRO and STD get the purchase column: three 400-unit buttons stacked 1800, 1300
        ' and 800 units above the main row, leaving 100-unit gaps, with the card button laid out
        ' but hidden. FREE and unrecognised types take the Else branch, which reuses CmdTfrBuy as
        ' a registration button and hides CmdExtend.
        If CaseType = "ENT" Or CaseType = "PRO" Or CaseType = "STD" Then

            CmdTfrBuy.Visible = True

            CmdTfrBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdTfrBuy.Top = CmdSin.Top - ScrRate * 1800
            CmdTfrBuy.Left = 0
            CmdTfrBuy.Height = ScrRate * 400
            CmdTfrBuy.Width = ScrRate2 * 1000
            CmdTfrBuy.ForeColor = System.Drawing.Color.Red
            CmdTfrBuy.Text = "電匯採購"

            CmdCardBuy.Visible = False
            CmdCardBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdCardBuy.Top = CmdSin.Top - ScrRate * 1300
            CmdCardBuy.Left = 0
            CmdCardBuy.Height = ScrRate * 400
            CmdCardBuy.Width = ScrRate2 * 1000
            CmdCardBuy.ForeColor = System.Drawing.Color.Red
            CmdCardBuy.Text = "信用卡採購"

            CmdExtend.Visible = True
            CmdExtend.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdExtend.Top = CmdSin.Top - ScrRate * 800
            CmdExtend.Left = 0
            CmdExtend.Height = ScrRate * 400
            CmdExtend.Width = ScrRate2 * 1000
            CmdExtend.ForeColor = System.Drawing.Color.Red
            CmdExtend.Text = "付款後展期"
        Else


            CmdTfrBuy.Visible = True

            CmdTfrBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdTfrBuy.Top = CmdSin.Top - ScrRate * 15 * 110
            CmdTfrBuy.Left = 0
            CmdTfrBuy.Height = ScrRate * 15 * 50
            CmdTfrBuy.Width = ScrRate * 15 * 100
            CmdTfrBuy.ForeColor = System.Drawing.Color.Red
            CmdTfrBuy.Text = "註    冊"

            CmdCardBuy.Visible = False
            CmdCardBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdCardBuy.Top = CmdSin.Top - 55
            CmdCardBuy.Left = 0
            CmdCardBuy.Height = 50
            CmdCardBuy.Width = 100
            CmdCardBuy.ForeColor = System.Drawing.Color.Red
            CmdCardBuy.Text = ""

            CmdExtend.Visible = False

        End If

        ' CmdChgVer sits 600 units above CmdSin, aligned with its left edge, and appears only when
        ' no key is entered.
        If Trim(Mkey) = "" Then
            CmdChgVer.Visible = True
            CmdChgVer.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
            CmdChgVer.Top = CmdSin.Top - ScrRate * 600
            CmdChgVer.Left = CmdSin.Left
            CmdChgVer.Height = ScrRate * 400
            CmdChgVer.Width = ScrRate2 * 1500
            CmdChgVer.Text = "更換版本"

        End If

        ' The introductory label shows unless ShowStartStr is N or the edition is the project one
        ' (MAUT 4). Its position is offset from the form origin, which was set to 0,0 above.
        If Trim(ShowStartStr) <> "N" Then
            If MAUT <> "4" Then
                LblExp0.Visible = True
                LblExp0.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
                LblExp0.AutoSize = False
                LblExp0.BorderStyle = BorderStyle.FixedSingle
                LblExp0.ForeColor = System.Drawing.Color.Blue
                LblExp0.Top = Me.Top + ScrRate * 500
                LblExp0.Left = Me.Left + ScrRate2 * 500
                LblExp0.Height = ScrRate * 2600
                LblExp0.Width = ScrRate2 * 8600
                LblExp0.Text = "1. 這個系統有 [企業版3],[專業版2],[簡易版1],[免費版0] 四種版本. 你可以點下面的[更換版本]去看各版本可用的功能." & vbCrLf & vbCrLf & "2. 不管是哪一個版本, 都是先從建立一份官票[P/I]或報價單開始作業. 如何建立或修改一份 P/I, 可以點下面的[觀看教學影片]" & vbCrLf & "   [影片 # 5]或點選[進入教學展示版] 花一些時間去看." & vbCrLf & vbCrLf & "3. 不管你是一個人用, 或者是好幾個人要使用, 都請你先進到單機版的[系統]功能中去設定成[區域網路版]. 可以點[觀看教學影片]" & vbCrLf & "   [影片 # 1]去看. 如果依然不會, 可與我們連絡來幫你設定. TEL: 02-55501234. 如果你們公司有居家辦公, 出差, 出國操作系統" & vbCrLf & "   我們也可以幫你設定[不過貴號要有符合條件的設備]." & vbCrLf & vbCrLf & "4. 系統流程很簡單, 打 P/I(要KEY資料)--> 下訂單(印表而已)--> 做裝箱單(要KEY箱號,材積重量)--> 印工廠收付表(印表而已)." & vbCrLf & "   但操作不是那麼簡單, 你必須要忘掉傳統的先建產品檔的教條, 依照我們的流程作業. 多打幾張 P/I 後就可以知道系統是如何" & vbCrLf & "   整合的了.如需遠距教導 1. 請下載 ANYDESK.EXE  2. 請準備 耳麥  與我們聯絡 TEL: 02-55501234 "
            End If

        End If

    End Sub



    ''' <summary>
    ''' Closes the introduction by hiding LblExp0 and the two buttons tied to it, then enables the
    ''' three entry buttons, including CmdNoteBook whether or not Load made it visible.
    ''' </summary>
    Private Sub CmdBusy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBusy.Click
        CmdGoTutor.Visible = False
        CmdBusy.Visible = False
        LblExp0.Visible = False
        CmdSin.Enabled = True
        CmdNet.Enabled = True
        CmdNoteBook.Enabled = True
    End Sub
End Class
