' Builds the print-options panel of this order form and keeps its paired radio choices consistent.
' PrtKind lays out and fills the controls only when ExpTableStru.PRTFORM is "ODPRNT" or "ODMAIL".
' Vertical values are scaled by ProSinMdl01.ScrRate and horizontal ones by ScrRate2, and most
' frames and buttons are placed from the position of the one above them. The click handlers pair
' the kind, discount and remark options, and for the discount and remark pairs ExpTableStru.MPUMK
' decides which choice holds. The two print handlers set FSTPRT, and for Para2 "MATODR"
' CmdPrtA_Click sets PRTFORM first and then rebuilds the panel through PrtKind.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Lays out the print-options panel for the current PRTFORM and sets the default choices. For
	''' "ODPRNT" and "ODMAIL" the panel gets a company code box, numbering, print-kind, decimal,
	''' discount and remark choices, four default-value boxes and two buttons. Any other PRTFORM
	''' value only moves focus to Text5(0).
	''' </summary>
	Public Sub PrtKind()  'CN030427
		Call ControlHide() 'CN030427
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then  'CN030427
            ' Top and Height are scaled by ScrRate and Left and Width by ScrRate2. For example,
            ' ScrRate2 = 1 puts the form 1800 units from the left and makes it 6000 wide.
            Me.Top = ProSinMdl01.ScrRate * 0
            Me.Left = ProSinMdl01.ScrRate2 * 1800
            Me.Height = ProSinMdl01.ScrRate * 7000
            Me.Width = ProSinMdl01.ScrRate2 * 6000

            Label5(0).Visible = True
            Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 ! "
            Label5(0).Left = ProSinMdl01.ScrRate2 * 300
            Label5(0).Top = ProSinMdl01.ScrRate * 0
            Label5(0).Height = ProSinMdl01.ScrRate * 300
            Label5(0).Width = ProSinMdl01.ScrRate2 * 3600

            Text5(0).Visible = True
            Text5(0).Top = Label5(0).Top
            Text5(0).Left = Label5(0).Left + Label5(0).Width
            Text5(0).Height = Label5(0).Height
            Text5(0).Width = ProSinMdl01.ScrRate2 * 1500
            Text5(0).Text = "A000"
            Text5(0).MaxLength = 8

            FramNbr.Visible = True
            FramNbr.Top = Label5(0).Top + ProSinMdl01.ScrRate * 350
            FramNbr.Left = ProSinMdl01.ScrRate2 * 50
            FramNbr.Height = ProSinMdl01.ScrRate * 2200
            FramNbr.Width = ProSinMdl01.ScrRate2 * 3000
            FramNbr.Text = "列印編號選項:"
            ' Lti is shared loop state and is not local here, so it is reset before each of the
            ' two layout loops.
            Lti = 0
            Do While Lti <= 10
                FramNbr.Controls("OptNbr" & Lti).Visible = True
                ' Options 0 to 5 form the left column and 6 to 10 a right column offset by 1550.
                ' Lti = 7 gives row 7 - 6 = 1, so its Top is FramNbr.Top + 280*ScrRate +
                ' 100*ScrRate.
                If Lti < 6 Then
                    FramNbr.Controls("OptNbr" & Lti).Top = FramNbr.Top + ProSinMdl01.ScrRate * Lti * 280 + (100 * ProSinMdl01.ScrRate)
                    FramNbr.Controls("OptNbr" & Lti).Left = FramNbr.Left + ProSinMdl01.ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & Lti).Width = ProSinMdl01.ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & Lti).Height = ProSinMdl01.ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & Lti).Top = FramNbr.Top + ProSinMdl01.ScrRate * (Lti - 6) * 280 + (100 * ProSinMdl01.ScrRate)
                    FramNbr.Controls("OptNbr" & Lti).Left = FramNbr.Left + ProSinMdl01.ScrRate2 * 1550
                    FramNbr.Controls("OptNbr" & Lti).Width = ProSinMdl01.ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & Lti).Height = ProSinMdl01.ScrRate * 290
                End If
                Lti = Lti + 1
            Loop
            OptNbr0.Text = "分 件 編 號"
            OptNbr1.Text = "工 廠 編 號"
            OptNbr2.Text = "無作用"
            OptNbr3.Text = "無作用"
            OptNbr4.Text = "分件 + 工廠"
            OptNbr5.Text = "分件 + 客戶"
            OptNbr6.Text = "無作用"
            OptNbr7.Text = "無作用"
            OptNbr8.Text = "無作用"
            OptNbr9.Text = "無作用"
            OptNbr10.Text = "不 印 編 號"
            ' The first numbering choice is the default.
            OptNbr0.Checked = True
            ' FramBnd stays hidden but is still sized, because FramKind and FramDci take their
            ' position and width from it.
            FramBnd.Visible = False
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + ProSinMdl01.ScrRate2 * 50
            FramBnd.Height = ProSinMdl01.ScrRate * 1050
            FramBnd.Width = ProSinMdl01.ScrRate2 * 2700
            FramBnd.Text = "廠牌型式選項:"

            FramBnd.Controls("OptBnd1").Visible = False
            FramBnd.Controls("OptBnd1").Top = FramBnd.Top + ProSinMdl01.ScrRate * 100
            FramBnd.Controls("OptBnd1").Left = FramBnd.Left + ProSinMdl01.ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ProSinMdl01.ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ProSinMdl01.ScrRate2 * 2500
            OptBnd1.Text = "加印廠牌型式"

            OptBnd2.Visible = False
            OptBnd2.Top = OptBnd1.Top + (400 * ProSinMdl01.ScrRate)
            OptBnd2.Left = OptBnd1.Left
            OptBnd2.Height = ProSinMdl01.ScrRate * 300
            OptBnd2.Width = ProSinMdl01.ScrRate2 * 2500
            OptBnd2.Text = "不加印廠牌型式"
            OptBnd2.Checked = True

            FramKind.Visible = True
            ' FramKind sits under the hidden FramBnd: FramNbr.Top + 1050*ScrRate + 100*ScrRate.
            ' Its options use offsets measured from the frame rather than from the form.
            FramKind.Top = FramBnd.Top + FramBnd.Height + ProSinMdl01.ScrRate * 100
            FramKind.Left = FramBnd.Left
            FramKind.Height = ProSinMdl01.ScrRate * 1050
            FramKind.Width = ProSinMdl01.ScrRate2 * 2700
            FramKind.Text = "列印方式:"
            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ProSinMdl01.ScrRate * 250
            FramKind.Controls("OptKind1").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind1").Width = ProSinMdl01.ScrRate2 * 2500
            ' Only "ODPRNT" and "ODMAIL" reach this branch, so "ODPRNT" gets the print wording and
            ' "ODMAIL" gets the send wording.
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then OptKind1.Text = "全部工廠一次印" Else OptKind1.Text = "全部工廠一次傳"  'CN030523
            OptKind1.Checked = True

            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + ProSinMdl01.ScrRate * 400
            FramKind.Controls("OptKind2").Left = ProSinMdl01.ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ProSinMdl01.ScrRate * 300
            FramKind.Controls("OptKind2").Width = ProSinMdl01.ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then OptKind2.Text = "選出某些工廠來印" Else OptKind2.Text = "選出某些工廠來傳"  'CN030523
            '********小數位數部份
            'CN030303 附件E-2.--2.若無可選擇項,亦應空白出,以供擴充需要
            FramDci.Visible = True
            ' FramDci starts 50 units below FramNbr, at FramNbr.Top + 2250*ScrRate. Its width,
            ' 3000 + 50 + 2700 scaled, spans both option columns.
            FramDci.Top = FramNbr.Top + FramNbr.Height + (50 * ProSinMdl01.ScrRate)
            FramDci.Left = FramNbr.Left
            FramDci.Height = ProSinMdl01.ScrRate * 400
            FramDci.Width = FramNbr.Width + (ProSinMdl01.ScrRate2 * 50) + FramBnd.Width
            FramDci.Text = "小數點位數"
            Lti = 0
            ' The loop runs Lti from 0 to 5, but the jump skips layout at Lti = 5, so only OptDci0
            ' to OptDci4 are placed. Each is 940 wide; Lti = 2 gives Left = (2*940 +
            ' 1000)*ScrRate2 = 2880*ScrRate2.
            Do While Lti <= 5
                If Lti >= 5 Then GoTo LOOPSTEP
                FramDci.Controls("OptDci" & Lti).Visible = True
                FramDci.Controls("OptDci" & Lti).Top = ProSinMdl01.ScrRate * 100
                FramDci.Controls("OptDci" & Lti).Left = ProSinMdl01.ScrRate2 * Lti * 940 + ProSinMdl01.ScrRate2 * 1000
                FramDci.Controls("OptDci" & Lti).Height = ProSinMdl01.ScrRate * 290
                FramDci.Controls("OptDci" & Lti).Width = ProSinMdl01.ScrRate2 * 940
LOOPSTEP:
                Lti = Lti + 1
            Loop
            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            ' The two-decimal choice is the default.
            OptDci2.Checked = True
            '第二範圍 工廠折扣
            FrameAcnt.Visible = True
            ' Each following frame is 450 units below the one before and 400 high, which leaves a
            ' 50-unit gap between frames.
            FrameAcnt.Top = FramDci.Top + (450 * ProSinMdl01.ScrRate)
            FrameAcnt.Height = FramDci.Height
            FrameAcnt.Width = FramDci.Width
            FrameAcnt.Left = FramDci.Left
            FrameAcnt.Text = "工廠折扣"
            FrameAcnt.Controls("OptAcnt1").Visible = True
            FrameAcnt.Controls("OptAcnt1").Top = ProSinMdl01.ScrRate * 100
            FrameAcnt.Controls("OptAcnt1").Left = ProSinMdl01.ScrRate2 * 1000
            FrameAcnt.Controls("OptAcnt1").Height = ProSinMdl01.ScrRate * 290
            FrameAcnt.Controls("OptAcnt1").Width = ProSinMdl01.ScrRate2 * 2000
            OptAcnt1.Text = "不要重算折扣"
            FrameAcnt.Controls("OptAcnt2").Visible = True
            FrameAcnt.Controls("OptAcnt2").Top = ProSinMdl01.ScrRate * 100
            FrameAcnt.Controls("OptAcnt2").Left = ProSinMdl01.ScrRate2 * 3000
            FrameAcnt.Controls("OptAcnt2").Height = ProSinMdl01.ScrRate * 290
            FrameAcnt.Controls("OptAcnt2").Width = ProSinMdl01.ScrRate2 * 2000
            OptAcnt2.Text = "要重算折扣"
            ' Recalculating the discount is checked by default. Optacnt1_Click can still pull the
            ' choice back to this option when MPUMK is not "P".
            OptAcnt2.Checked = True

            '附註條件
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
            OptOmk2.Text = "重調附註條件"
            ' Remark adjustment defaults to OptOmk2 unless MPUMK is "P". OptOmk1_Click enforces
            ' the same rule when the user clicks.
            If ExpTableStru.MPUMK <> "P" Then OptOmk2.Checked = True Else OptOmk1.Checked = True '這局太繁雜只能使用這變數CN030303

            Label5(1).Visible = True
            Label5(1).BorderStyle = BorderStyle.FixedSingle
            Label5(1).Text = "系統內定倉庫地址代碼如右, 可於此修改 ! "
            Label5(1).Left = ProSinMdl01.ScrRate2 * 300
            Label5(1).Top = FramOmk.Top + (450 * ProSinMdl01.ScrRate)
            Label5(1).Height = ProSinMdl01.ScrRate * 300
            Label5(1).Width = ProSinMdl01.ScrRate2 * 3800

            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ProSinMdl01.ScrRate2 * 1500
            Text5(1).Text = "A0000"
            Text5(1).MaxLength = 8

            Label5(3).Visible = True
            Label5(3).Top = Label5(1).Top + ProSinMdl01.ScrRate * 450
            Label5(3).Left = ProSinMdl01.ScrRate2 * 300
            Label5(3).Width = ProSinMdl01.ScrRate2 * 3800
            Label5(3).Height = ProSinMdl01.ScrRate * 300
            Label5(3).Text = "系統內定印表高度如右, 可於此修改 !! "
            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ProSinMdl01.ScrRate2 * 1500
            ' Option Strict Off lets the integer 14000 be assigned to Text through implicit
            ' conversion.
            Text5(3).Text = 14000

            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + ProSinMdl01.ScrRate * 450
            Label5(4).Left = ProSinMdl01.ScrRate2 * 300
            Label5(4).Width = ProSinMdl01.ScrRate2 * 3800
            Label5(4).Height = ProSinMdl01.ScrRate * 300
            Label5(4).Text = "系統內定幣別如右, 可於此修改 !! "
            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ProSinMdl01.ScrRate2 * 800
            ' Only the SELRELIA case type switches currency by ChOrTw. Everything else starts at
            ' NT$, and MaxLength 3 keeps user input to three characters.
            If ProSinMdl01.CaseType = "SELRELIA" Then
                If MfaBrarorexA.ChOrTw = "TW" Then Text5(4).Text = "NT$" Else Text5(4).Text = "RMB"  'CN030324 每種不同幣別
            Else
                Text5(4).Text = "NT$"
            End If

            ' For "RMB" and "NT$" the three-character limit exactly fits the defaults set above.
            Text5(4).MaxLength = 3
            ' Label5(5) and Text5(5) stay hidden but are still positioned, because both buttons
            ' take their Top from Label5(5).Top, 450 units further down.
            Label5(5).Visible = False
            Label5(5).Top = Label5(4).Top + ProSinMdl01.ScrRate * 450
            Label5(5).Left = ProSinMdl01.ScrRate2 * 300
            Label5(5).Width = ProSinMdl01.ScrRate2 * 3800
            Label5(5).Height = ProSinMdl01.ScrRate * 300
            Label5(5).Text = "附註條件如需統一由某一CODE代替GENERAL者, 請輸其代碼"
            Text5(5).Visible = False
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ProSinMdl01.ScrRate2 * 800
            Text5(5).Text = ""
            Text5(5).MaxLength = 8

            CmdPrtSend.Visible = True
            CmdPrtSend.Top = Label5(5).Top + ProSinMdl01.ScrRate * 450
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ProSinMdl01.ScrRate * 400
            ' Each button is half of FramDci.Width, and CmdReturn(1) starts where CmdPrtSend ends.
            ' Together they fill the FramDci width side by side.
            CmdPrtSend.Width = FramDci.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn(1).Visible = True
            CmdReturn(1).Top = Label5(5).Top + ProSinMdl01.ScrRate * 450
            CmdReturn(1).Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn(1).Height = ProSinMdl01.ScrRate * 400
            CmdReturn(1).Width = FramDci.Width / 2
            CmdReturn(1).Text = "回前一畫面"
            If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
            End If
        Else
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then  'CN030427
            End If
        End If
        ' This runs for every PRTFORM value and puts the cursor in the company code box, which the
        ' ODPRNT/ODMAIL branch shows.
        Text5(0).Focus()

    End Sub
	
	''' <summary>
	''' Checks OptKind1 and clears OptKind2 so that exactly one print kind is selected.
	''' </summary>
	Private Sub OptKnd1_Click()
		OptKind1.Checked = True
		OptKind2.Checked = False
	End Sub
	
	''' <summary>
	''' The mirror of OptKnd1_Click: it checks OptKind2 and clears OptKind1.
	''' </summary>
	Private Sub OptKnd2_Click()
		OptKind2.Checked = True
		OptKind1.Checked = False
	End Sub
	
    ''' <summary>
    ''' The MPUMK value decides the outcome, not which button was clicked. When MPUMK is not "P",
    ''' clicking OptOmk1 leaves OptOmk2 checked. Only with "P" does OptOmk1 take effect.
    ''' </summary>
    Private Sub OptOmk1_Click()
        If ExpTableStru.MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
    End Sub
	
	''' <summary>
	''' Always makes OptOmk2 the checked remark choice, whatever MPUMK is.
	''' </summary>
	Private Sub OptOmk2_Click()
		OptOmk2.Checked = True
		OptOmk1.Checked = False
	End Sub
	
    ''' <summary>
    ''' Uses the same MPUMK rule as OptOmk1_Click. When MPUMK is not "P", OptAcnt2 stays checked and
    ''' OptAcnt1 is cleared.
    ''' </summary>
    Private Sub Optacnt1_Click()
        If ExpTableStru.MPUMK <> "P" Then
            OptAcnt2.Checked = True
            OptAcnt1.Checked = False
        Else
            OptAcnt1.Checked = True
            OptAcnt2.Checked = False
        End If
    End Sub
	
	''' <summary>
	''' Always selects OptAcnt2 and clears OptAcnt1.
	''' </summary>
	Private Sub Optacnt2_Click()
		OptAcnt2.Checked = True
		OptAcnt1.Checked = False
	End Sub

    ''' <summary>
    ''' FSTPRT becomes "Y" when either print-kind option is checked. If neither is checked, FSTPRT
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub CmdPrt_Click()
        If OptKind1.Checked = True Then
            FSTPRT = "Y"
        End If
        If OptKind2.Checked = True Then
            FSTPRT = "Y"
        End If
    End Sub
	
	''' <summary>
	''' FSTPRT is set only for Para2 "PLODR" or "MATODR". Any other value changes nothing.
	''' </summary>
	Private Sub CmdPrtA_Click()
        If ProSinMdl01.Para2 = "PLODR" Then
            FSTPRT = "Y"
        ElseIf ProSinMdl01.Para2 = "MATODR" Then 'CJ030804
            FSTPRT = "Y"
            ExpTableStru.PRTFORM = "ODPRNT"
            Call PrtKind() 'CHINA ADD
        End If
    End Sub
	
	Sub PLOdrp()
	End Sub
End Class
