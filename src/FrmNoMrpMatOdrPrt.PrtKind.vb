' Lays out and presets this form's print-option panel for order printing or mailing, and handles
' the paired option clicks that feed the print step. PrtKind calls ControlHide first. When
' ExpTableStru.PRTFORM is "ODPRNT" or "ODMAIL", it places frames, option buttons, labels and text
' boxes relative to one another, using ScrRate for vertical sizes and ScrRate2 for horizontal
' ones, and sets each default choice. The click handlers check one option of a pair and clear the
' other, and two of them read ExpTableStru.MPUMK to decide which option stays checked.
' CmdPrtA_Click sets PRTFORM before calling PrtKind, because the layout branches on that value.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub PrtKind()
        ControlHide()
        ' Only the two order forms get a layout. Any other PRTFORM value falls through to empty
        ' branches and only reaches the focus call at the end.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            ' All sizes are scaled units: the form is pinned to the top, 1800 units from the left,
            ' and is 7000 high by 6000 wide before scaling.
            Me.Top = ScrRate * 0 : Me.Left = ScrRate2 * 1800 : Me.Height = ScrRate * 7000 : Me.Width = ScrRate2 * 6000
            Label5(0).Visible = True
            Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 ! "
            Label5(0).Left = ScrRate2 * 300 : Label5(0).Top = ScrRate * 0 : Label5(0).Height = ScrRate * 300 : Label5(0).Width = ScrRate2 * 3600
            Text5(0).Visible = True : Text5(0).Top = Label5(0).Top : Text5(0).Left = Label5(0).Left + Label5(0).Width
            Text5(0).Height = Label5(0).Height : Text5(0).Width = ScrRate2 * 1500 : Text5(0).Text = "A000" : Text5(0).MaxLength = 8
            FramNbr.Visible = True : FramNbr.Top = Label5(0).Top + ScrRate * 350 : FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200 : FramNbr.Width = ScrRate2 * 3000 : FramNbr.Text = "列印編號選項:"
            Lti = 0
            ' Looks up OptNbr0 to OptNbr10 by name, 11 buttons in all. Indexes 0–5 fill a left
            ' column and 6–10 restart at the top of a right column. Example: Lti = 7 gives row 1,
            ' so Top = FramNbr.Top + ScrRate * 380 (1 * 280 + 100) and Left = FramNbr.Left +
            ' ScrRate2 * 1550.
            Do While Lti <= 10
                FramNbr.Controls("OptNbr" & Lti).Visible = True
                If Lti < 6 Then
                    FramNbr.Controls("OptNbr" & Lti).Top = FramNbr.Top + ScrRate * Lti * 280 + 100 * ScrRate
                    FramNbr.Controls("OptNbr" & Lti).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & Lti).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & Lti).Height = ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & Lti).Top = FramNbr.Top + ScrRate * (Lti - 6) * 280 + 100 * ScrRate
                    FramNbr.Controls("OptNbr" & Lti).Left = FramNbr.Left + ScrRate2 * 1550
                    FramNbr.Controls("OptNbr" & Lti).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & Lti).Height = ScrRate * 290
                End If
                Lti = Lti + 1
            Loop
            ' Several buttons carry a "no function" caption. OptNbr0 (part number) is the default.
            OptNbr0.Text = "分 件 編 號" : OptNbr1.Text = "工 廠 編 號" : OptNbr2.Text = "無作用" : OptNbr3.Text = "無作用"
            OptNbr4.Text = "分件 + 工廠" : OptNbr5.Text = "分件 + 客戶" : OptNbr6.Text = "無作用"
            OptNbr7.Text = "無作用" : OptNbr8.Text = "無作用" : OptNbr9.Text = "無作用" : OptNbr10.Text = "不 印 編 號" : OptNbr0.Checked = True
            ' FramBnd stays hidden but is still sized and placed. FramKind takes its Top and Left
            ' from it, and FramDci adds its width, so skipping this would shift those frames.
            FramBnd.Visible = False : FramBnd.Top = FramNbr.Top : FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
            FramBnd.Height = ScrRate * 1050 : FramBnd.Width = ScrRate2 * 2700 : FramBnd.Text = "廠牌型式選項:"
            FramBnd.Controls("OptBnd1").Visible = False : FramBnd.Controls("OptBnd1").Top = FramBnd.Top + ScrRate * 100
            FramBnd.Controls("OptBnd1").Left = FramBnd.Left + ScrRate2 * 100 : FramBnd.Controls("OptBnd1").Height = ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ScrRate2 * 2500 : OptBnd1.Text = "加印廠牌型式"
            OptBnd2.Visible = False : OptBnd2.Top = OptBnd1.Top + 400 * ScrRate : OptBnd2.Left = OptBnd1.Left
            OptBnd2.Height = ScrRate * 300 : OptBnd2.Width = ScrRate2 * 2500 : OptBnd2.Text = "不加印廠牌型式"
            ' The brand options are hidden, so this default of not printing the brand model is
            ' what later steps see.
            OptBnd2.Checked = True
            FramKind.Visible = True : FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100 : FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1050 : FramKind.Width = ScrRate2 * 2700 : FramKind.Text = "列印方式:"
            FramKind.Controls("OptKind1").Visible = True : FramKind.Controls("OptKind1").Top = ScrRate * 250
            FramKind.Controls("OptKind1").Left = ScrRate2 * 100 : FramKind.Controls("OptKind1").Height = ScrRate * 300
            FramKind.Controls("OptKind1").Width = ScrRate2 * 2500
            ' Inside this branch PRTFORM can only be ODPRNT or ODMAIL. ODPRNT gets the "print"
            ' wording and ODMAIL the "send" wording.
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
                OptKind1.Text = "全部工廠一次印"
            Else
                OptKind1.Text = "全部工廠一次傳"
            End If
            OptKind1.Checked = True
            FramKind.Controls("OptKind2").Visible = True : FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + ScrRate * 400
            FramKind.Controls("OptKind2").Left = ScrRate2 * 100 : FramKind.Controls("OptKind2").Height = ScrRate * 300
            FramKind.Controls("OptKind2").Width = ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
                OptKind2.Text = "選出某些工廠來印"
            Else
                OptKind2.Text = "選出某些工廠來傳"
            End If
            ' FramDci spans both columns: FramNbr.Width + 50 + FramBnd.Width, that is 3000 + 50 +
            ' 2700 = 5750 scaled units. The frames stacked below copy this width.
            FramDci.Visible = True : FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate : FramDci.Left = FramNbr.Left
            FramDci.Height = ScrRate * 400 : FramDci.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width : FramDci.Text = "小數點位數"
            Lti = 0
            ' The loop counts to 5 but lays out only 0–4, in one row 940 apart after a 1000
            ' offset. For example, OptDci3 gets Left = 3 * 940 + 1000 = 3820 scaled units. The
            ' default is two decimal places.
            Do While Lti <= 5
                If Lti < 5 Then
                    FramDci.Controls("OptDci" & Lti).Visible = True : FramDci.Controls("OptDci" & Lti).Top = ScrRate * 100
                    FramDci.Controls("OptDci" & Lti).Left = ScrRate2 * Lti * 940 + ScrRate2 * 1000 : FramDci.Controls("OptDci" & Lti).Height = ScrRate * 290
                    FramDci.Controls("OptDci" & Lti).Width = ScrRate2 * 940
                End If
                Lti = Lti + 1
            Loop
            OptDci0.Text = "不要" : OptDci1.Text = "一位" : OptDci2.Text = "兩位" : OptDci3.Text = "三位" : OptDci4.Text = "四位"
            OptDci2.Checked = True
            '------廠商條件-------
            FrameAcnt.Visible = True : FrameAcnt.Top = FramDci.Top + 450 * ScrRate : FrameAcnt.Height = FramDci.Height
            FrameAcnt.Width = FramDci.Width : FrameAcnt.Left = FramDci.Left : FrameAcnt.Text = "工廠折扣"
            FrameAcnt.Controls("OptAcnt1").Visible = True : FrameAcnt.Controls("OptAcnt1").Top = ScrRate * 100
            FrameAcnt.Controls("OptAcnt1").Left = ScrRate2 * 1000 : FrameAcnt.Controls("OptAcnt1").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt1").Width = ScrRate2 * 2000 : OptAcnt1.Text = "不要重算折扣"
            FrameAcnt.Controls("OptAcnt2").Visible = True : FrameAcnt.Controls("OptAcnt2").Top = ScrRate * 100
            FrameAcnt.Controls("OptAcnt2").Left = ScrRate2 * 3000 : FrameAcnt.Controls("OptAcnt2").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt2").Width = ScrRate2 * 2000 : OptAcnt2.Text = "要重算折扣"
            OptAcnt2.Checked = True

            '------附註條件--------
            FramOmk.Visible = True : FramOmk.Top = FrameAcnt.Top + 450 * ScrRate : FramOmk.Height = FrameAcnt.Height
            FramOmk.Width = FrameAcnt.Width : FramOmk.Left = FrameAcnt.Left : FramOmk.Text = "附註條件"
            FramOmk.Controls("OptOmk1").Visible = True : FramOmk.Controls("OptOmk1").Top = ScrRate * 100
            FramOmk.Controls("OptOmk1").Left = ScrRate2 * 1000 : FramOmk.Controls("OptOmk1").Height = ScrRate * 290
            FramOmk.Controls("OptOmk1").Width = ScrRate2 * 2000 : FramOmk.Controls("OptOmk1").Text = "附註條件不要重調"
            FramOmk.Controls("OptOmk2").Visible = True : FramOmk.Controls("OptOmk2").Top = ScrRate * 100
            FramOmk.Controls("OptOmk2").Left = ScrRate2 * 3000 : FramOmk.Controls("OptOmk2").Height = ScrRate * 290
            FramOmk.Controls("OptOmk2").Width = ScrRate2 * 2000 : OptOmk2.Text = "重調附註條件"
            ' When MPUMK is "P", the default is to leave remark conditions unchanged. Any other
            ' value defaults to readjusting them, and OptOmk1_Click keeps that choice in force.
            If ExpTableStru.MPUMK <> "P" Then OptOmk2.Checked = True Else OptOmk1.Checked = True

            Label5(1).Visible = True : Label5(1).BorderStyle = BorderStyle.FixedSingle '--------倉庫地址代號
            Label5(1).Text = "系統內定倉庫地址代碼如右, 可於此修改 ! "
            Label5(1).Left = ScrRate2 * 300 : Label5(1).Top = FramOmk.Top + 450 * ScrRate : Label5(1).Height = ScrRate * 300 : Label5(1).Width = ScrRate2 * 3800
            Text5(1).Visible = True : Text5(1).Top = Label5(1).Top : Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height : Text5(1).Width = ScrRate2 * 1500 : Text5(1).Text = "A0000" : Text5(1).MaxLength = 8
            Label5(3).Visible = True : Label5(3).Top = Label5(1).Top + ScrRate * 450 : Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 3800 : Label5(3).Height = ScrRate * 300 : Label5(3).Text = "系統內定印表高度如右, 可於此修改 !! "
            Text5(3).Visible = True : Text5(3).Top = Label5(3).Top : Text5(3).Left = Label5(3).Left + Label5(3).Width
            ' The integer 14000 is converted implicitly to the text "14000" as the default print
            ' height.
            Text5(3).Height = Label5(3).Height : Text5(3).Width = ScrRate2 * 1500 : Text5(3).Text = 14000
            Label5(4).Visible = True : Label5(4).Top = Label5(3).Top + ScrRate * 450 : Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 3800 : Label5(4).Height = ScrRate * 300 : Label5(4).Text = "系統內定幣別如右, 可於此修改 !! "
            Text5(4).Visible = True : Text5(4).Top = Label5(4).Top : Text5(4).Left = Label5(4).Left + Label5(4).Width
            ' A single-line nested If. CaseType "CASEK" with ChOrTw "TW" gives NT$, "CASEK" with
            ' any other ChOrTw gives RMB, and any other CaseType gives NT$. MaxLength 3 fits all
            ' three.
            Text5(4).Height = Label5(4).Height : Text5(4).Width = ScrRate2 * 800 : If CaseType = "CASEK" Then If ChOrTw = "TW" Then Text5(4).Text = "NT$" Else Text5(4).Text = "RMB" Else Text5(4).Text = "NT$"
            Text5(4).MaxLength = 3
            ' Label5(5) and Text5(5) stay hidden but are positioned, because both command buttons
            ' take their Top from Label5(5).Top.
            Label5(5).Visible = False : Label5(5).Top = Label5(4).Top + ScrRate * 450 : Label5(5).Left = ScrRate2 * 300 '-------如依某一CODE代替GENERAL
            Label5(5).Width = ScrRate2 * 3800 : Label5(5).Height = ScrRate * 300 : Label5(5).Text = "附註條件如需統一由某一CODE代替GENERAL者, 請輸其代碼"
            Text5(5).Visible = False : Text5(5).Top = Label5(5).Top : Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height : Text5(5).Width = ScrRate2 * 800 : Text5(5).Text = ""
            Text5(5).MaxLength = 8
            CmdPrtSend.Visible = True : CmdPrtSend.Top = Label5(5).Top + ScrRate * 450 : CmdPrtSend.Left = FramDci.Left
            ' The two buttons split FramDci's width in half, and the return button starts where
            ' CmdPrtSend ends.
            CmdPrtSend.Height = ScrRate * 400 : CmdPrtSend.Width = FramDci.Width / 2 : CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn(1).Visible = True : CmdReturn(1).Top = Label5(5).Top + ScrRate * 450 : CmdReturn(1).Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn(1).Height = ScrRate * 400 : CmdReturn(1).Width = FramDci.Width / 2 : CmdReturn(1).Text = "回前一畫面"
            If MAUT = "3" Or MAUT = "4" Then
                '--------接著若是要列印，下中確實輸入
            End If
        Else
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then

            Else

            End If

        End If
        ' Runs for every PRTFORM value, including those with no layout.
        Text5(0).Focus()
    End Sub
    Private Sub OptKnd1_Click()
        ' Sets both options explicitly, so exactly one print method stays checked.
        OptKind1.Checked = True : OptKind2.Checked = False
    End Sub
    Private Sub OptKnd2_Click()
        OptKind2.Checked = True : OptKind1.Checked = False
    End Sub
    Private Sub OptOmk1_Click()
        ' When MPUMK is not "P", clicking OptOmk1 re-checks OptOmk2, so remarks cannot be left
        ' unadjusted. When it is "P", the click selects OptOmk1 normally.
        If ExpTableStru.MPUMK <> "P" Then OptOmk1.Checked = False : OptOmk2.Checked = True Else OptOmk1.Checked = True : OptOmk2.Checked = False
    End Sub
    Private Sub OptOmk2_Click()
        OptOmk2.Checked = True : OptOmk1.Checked = False
    End Sub
    Private Sub Optacnt1_Click()
        ' Same rule as the remark options. When MPUMK is not "P", discount recalculation
        ' (OptAcnt2) is forced back on.
        If ExpTableStru.MPUMK <> "P" Then OptAcnt2.Checked = True : OptAcnt1.Checked = False Else OptAcnt1.Checked = True : OptAcnt2.Checked = False
    End Sub
    Private Sub Optacnt2_Click()
        OptAcnt2.Checked = True : OptAcnt1.Checked = False
    End Sub
    Private Sub CmdPrt_Click()
        ' Either print method sets FSTPRT to "Y". If neither is checked, FSTPRT keeps its previous
        ' value.
        If OptKind1.Checked = True Then FSTPRT = "Y"
        If OptKind2.Checked = True Then FSTPRT = "Y"
    End Sub
    Private Sub CmdPrtA_Click()
        If Para2 = "PLODR" Then FSTPRT = "Y"
        ' In this single-line If, all three statements run only when Para2 is "MATODR". PRTFORM is
        ' set first so that PrtKind takes the order layout branch and rebuilds the panel.
        If Para2 = "MATODR" Then FSTPRT = "Y" : ExpTableStru.PRTFORM = "ODPRNT" : PrtKind()
    End Sub
    Public Sub PLOdrp()
    End Sub
End Class
