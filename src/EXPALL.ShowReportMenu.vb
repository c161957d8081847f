' Switches the form between a tutorial mode and a report menu, and records the choice in status
' flags held in ProSinMdl01 and ExpBrarorexA. CmdShow0 enters tutorial mode: it hides the 24
' report buttons, stacks six tutorial buttons and starts Timer1. CmdShow1 leaves it, choosing
' TutorStatus "N" or "X" from DayOver. CmdDoBig, or any direct caller, runs ShowReportMenu, which
' lays CmdRpt0–CmdRpt23 out as a four-column, six-row grid and labels them. CmdShow0 and
' ShowReportMenu place three purchase buttons with the same fixed layout. Two handlers move the
' mouse pointer onto a control: they convert its client point to screen coordinates and scale it
' to 0–65535 before calling mouse_event.
Partial Public Class EXPALL
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Only shows an under-construction message and changes no state.
	''' </summary>
	Private Sub CmdTutor4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTutor4.Click
		MsgBox("還在建置中 !!!!")
	End Sub

	Private Sub CmdTutor5_Click(sender As Object, e As EventArgs) Handles CmdTutor5.Click
		' TutorTrn is set before the pointer is moved, so the tutorial step is already recorded
		' when the pointer reaches CmdPkg.
		TutorTrn = 5
		CmdTutor5.Cursor = System.Windows.Forms.Cursors.Hand
		ExpBrarorexA.pt01 = New Point(CmdPkg.Left + 10, CmdPkg.Top + 10)  '這點要先定位好, 畫面也要先顯示狀態
		' pt01 is in form client coordinates, so PointToScreen converts it; Screen.GetBounds then
		' picks the screen containing that point, and its size is the scale for the next two
		' lines.
		ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
		ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
		' Scales pixels to the 0–65535 range across the screen: with pts1.X = 960 on a 1920-wide
		' screen, 960 * 65535 / 1920 = 32767.5, which CInt rounds to the even 32768.
		ExpBrarorexA.x1 = CInt(ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width)
		ExpBrarorexA.y1 = CInt(ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height)
		' The flag value passed here differs from the one ShowReportMenu passes; x1 and y1 must
		' already reflect the current layout, so the steps above have to run first.
		ExpBrarorexA.mouse_event(32769, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
		CmdPkgA0.Cursor = System.Windows.Forms.Cursors.Hand
	End Sub

	Public Sub SendKeyProcedure()
		' Any SendKeyCode other than "0001" makes this a no-op; the F1 keystroke goes to whichever
		' control has focus when it is sent.
		If SendKeyCode = "0001" Then
			SendKeys.Send("{F1}")
		End If
	End Sub

	Private Sub CmdShow0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow0.Click
		Dim I As Integer
		LblExp0.Visible = False
		' Controls(name) looks buttons up by name, so CmdRpt0 through CmdRpt23 must all exist on
		' the form; otherwise the lookup returns Nothing and setting Visible throws.
		For I = 0 To 23
			Controls("CmdRpt" & I).Visible = False
		Next
		CmdDoBig.Visible = True
		ControlHide3()
		' "Y" turns tutorial mode on; CmdShow1_Click and the CmdRpt handlers later overwrite it
		' with "N", "X" or "Y".
		ExpBrarorexA.TutorStatus = "Y"
		For I = 0 To 5
			Controls("CmdTutor" & I).Visible = True
		Next
		'電匯採購, 信用卡採購, 展期 不能用教學模式, 直接用 READONLY 模式
		CmdTfrBuy.Visible = True
		CmdTfrBuy.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdTfrBuy.Top = 8 * 100 * ScrRate
		CmdTfrBuy.Left = 85 * 100 * ScrRate2
		CmdTfrBuy.Height = 6 * 100 * ScrRate
		CmdTfrBuy.Width = 100
		CmdTfrBuy.ForeColor = Color.Red
		CmdTfrBuy.Text = "電匯採購"

		CmdCardBuy.Visible = True
		CmdCardBuy.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdCardBuy.Top = 15 * 100 * ScrRate
		CmdCardBuy.Left = 85 * 100 * ScrRate2
		CmdCardBuy.Height = 6 * 100 * ScrRate
		CmdCardBuy.Width = 100
		CmdCardBuy.ForeColor = Color.Red
		CmdCardBuy.Text = "信用卡採購"

		CmdExtend.Visible = True
		CmdExtend.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdExtend.Top = 22 * 100 * ScrRate
		CmdExtend.Left = 85 * 100 * ScrRate2
		CmdExtend.Height = 6 * 100 * ScrRate
		CmdExtend.Width = 100
		CmdExtend.ForeColor = Color.Red
		CmdExtend.Text = "付款後展期"

		LblExp0.Visible = False
		TutorTrn = 101
		TextFlash.Text = "0"
		' Stacks the six tutorial buttons with no gap, using Top = ScrRate * 400 * (I + 1) and
		' Height = ScrRate * 400; with ScrRate = 1, button 0 spans 400–800 and button 5 spans
		' 2400–2800.
		For I = 0 To 5
			Controls("CmdTutor" & I).Visible = True
			Controls("CmdTutor" & I).Top = ScrRate * 400 + ScrRate * I * 400
			Controls("CmdTutor" & I).Left = ScrRate2 * 100
			Controls("CmdTutor" & I).Height = ScrRate * 400
			Controls("CmdTutor" & I).Width = ScrRate2 * 8000
			Controls("CmdTutor" & I).Text = ""
		Next
		' Colours alternate: blue for even indexes, red for odd ones.
		CmdTutor0.ForeColor = Color.Blue
		CmdTutor1.ForeColor = Color.Red
		CmdTutor2.ForeColor = Color.Blue
		CmdTutor3.ForeColor = Color.Red
		CmdTutor4.ForeColor = Color.Blue
		CmdTutor5.ForeColor = Color.Red
		' FlashObj and TextFlash are set before Timer1 starts, so both hold their values at the
		' first 300 ms tick.
		FlashObj = "CMDTUTORSHOW"
		Timer1.Enabled = True
		Timer1.Interval = 300
		Timer1.Start()
	End Sub

	Private Sub CmdShow1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow1.Click
		LblExp0.Visible = False
		CmdDoBig.Visible = True
		Dim I As Integer
		For I = 0 To 23
			Controls("CmdRpt" & I).Visible = False
		Next
		ControlHide3()
		MsgBox("關閉教學後, 你的操作模式就跟[單機版],[網路版] 一樣, 只是目錄不同 !")
		' An expired day gives a third status, "X", and also sets ReportStatu; the other branch
		' leaves ReportStatu unchanged.
		If ProSinMdl01.DayOver = "Y" Then
			ExpBrarorexA.TutorStatus = "X"
			ProSinMdl01.ReportStatu = "Y"
		Else
			ExpBrarorexA.TutorStatus = "N"
		End If

		For I = 0 To 5
			Controls("CmdTutor" & I).Visible = False
		Next
	End Sub

	Private Sub CmdDoBig_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDoBig.MouseEnter
	End Sub

	Private Sub CmdDoBig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDoBig.Click
		' ReportStatu is set before the menu is built; ShowReportMenu itself never touches it.
		ProSinMdl01.ReportStatu = "Y"
		ShowReportMenu()
	End Sub

	''' <summary>
	''' All the work happens in AdoPwdChk; this handler does nothing before or after that call.
	''' </summary>
	Private Sub BtnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnter.Click
		'確定之後, 要連接 PIC
		AdoPwdChk()

	End Sub

	''' <summary>
	''' Hides CmdDoBig and the tutorial buttons, lays out and labels the 24 report buttons and the
	''' three purchase buttons, and sends a mouse event at CmdRpt0 when GoToTutor is "DIRECT".
	''' </summary>
	Public Sub ShowReportMenu()
		Dim I As Integer
		CmdDoBig.Visible = False
		For I = 0 To 5
			If I <= 5 Then
				Controls("CmdTutor" & I).Visible = False
			End If
			If I <= 3 Then
				Controls("CmdRpt" & I).Visible = True
				Controls("CmdRpt" & (I + 4)).Visible = True
				Controls("CmdRpt" & (I + 8)).Visible = True
				Controls("CmdRpt" & (I + 12)).Visible = True
				Controls("CmdRpt" & (I + 16)).Visible = True
				Controls("CmdRpt" & (I + 20)).Visible = True
				Controls("CmdRpt" & I).Cursor = System.Windows.Forms.Cursors.Hand
				Controls("CmdRpt" & (I + 4)).Cursor = System.Windows.Forms.Cursors.Hand
				Controls("CmdRpt" & (I + 8)).Cursor = System.Windows.Forms.Cursors.Hand
				Controls("CmdRpt" & (I + 12)).Cursor = System.Windows.Forms.Cursors.Hand
				Controls("CmdRpt" & (I + 16)).Cursor = System.Windows.Forms.Cursors.Hand
				Controls("CmdRpt" & (I + 20)).Cursor = System.Windows.Forms.Cursors.Hand
				' Left = column * ScrRate2 * 2000 and Top = ScrRate * 400 + row * ScrRate * 800;
				' for CmdRpt9 (column 1, row 2) that gives Left 2000 * ScrRate2 and Top 2000 *
				' ScrRate.
				If I = 0 Then
					Controls("CmdRpt" & I).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 4)).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 8)).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 12)).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 16)).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 20)).Left = 0 * ScrRate2 * 2000
					Controls("CmdRpt" & I).Top = ScrRate * 400 + 0 * ScrRate * 800
					Controls("CmdRpt" & (I + 4)).Top = ScrRate * 400 + 1 * ScrRate * 800
					Controls("CmdRpt" & (I + 8)).Top = ScrRate * 400 + 2 * ScrRate * 800
					Controls("CmdRpt" & (I + 12)).Top = ScrRate * 400 + 3 * ScrRate * 800
					Controls("CmdRpt" & (I + 16)).Top = ScrRate * 400 + 4 * ScrRate * 800
					Controls("CmdRpt" & (I + 20)).Top = ScrRate * 400 + 5 * ScrRate * 800
				End If
				If I = 1 Then
					Controls("CmdRpt" & I).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 4)).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 8)).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 12)).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 16)).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 20)).Left = 1 * ScrRate2 * 2000
					Controls("CmdRpt" & I).Top = ScrRate * 400 + 0 * ScrRate * 800
					Controls("CmdRpt" & (I + 4)).Top = ScrRate * 400 + 1 * ScrRate * 800
					Controls("CmdRpt" & (I + 8)).Top = ScrRate * 400 + 2 * ScrRate * 800
					Controls("CmdRpt" & (I + 12)).Top = ScrRate * 400 + 3 * ScrRate * 800
					Controls("CmdRpt" & (I + 16)).Top = ScrRate * 400 + 4 * ScrRate * 800
					Controls("CmdRpt" & (I + 20)).Top = ScrRate * 400 + 5 * ScrRate * 800
				End If
				If I = 2 Then
					Controls("CmdRpt" & I).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 4)).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 8)).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 12)).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 16)).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 20)).Left = 2 * ScrRate2 * 2000
					Controls("CmdRpt" & I).Top = ScrRate * 400 + 0 * ScrRate * 800
					Controls("CmdRpt" & (I + 4)).Top = ScrRate * 400 + 1 * ScrRate * 800
					Controls("CmdRpt" & (I + 8)).Top = ScrRate * 400 + 2 * ScrRate * 800
					Controls("CmdRpt" & (I + 12)).Top = ScrRate * 400 + 3 * ScrRate * 800
					Controls("CmdRpt" & (I + 16)).Top = ScrRate * 400 + 4 * ScrRate * 800
					Controls("CmdRpt" & (I + 20)).Top = ScrRate * 400 + 5 * ScrRate * 800
				End If
				If I = 3 Then
					Controls("CmdRpt" & I).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 4)).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 8)).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 12)).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 16)).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & (I + 20)).Left = 3 * ScrRate2 * 2000
					Controls("CmdRpt" & I).Top = ScrRate * 400 + 0 * ScrRate * 800
					Controls("CmdRpt" & (I + 4)).Top = ScrRate * 400 + 1 * ScrRate * 800
					Controls("CmdRpt" & (I + 8)).Top = ScrRate * 400 + 2 * ScrRate * 800
					Controls("CmdRpt" & (I + 12)).Top = ScrRate * 400 + 3 * ScrRate * 800
					Controls("CmdRpt" & (I + 16)).Top = ScrRate * 400 + 4 * ScrRate * 800
					Controls("CmdRpt" & (I + 20)).Top = ScrRate * 400 + 5 * ScrRate * 800
				End If
				' Heights of 800 and widths of 2000 equal the row and column steps, so adjacent
				' grid cells touch with no gaps.
				Controls("CmdRpt" & I).Height = ScrRate * 800
				Controls("CmdRpt" & (I + 4)).Height = ScrRate * 800
				Controls("CmdRpt" & (I + 8)).Height = ScrRate * 800
				Controls("CmdRpt" & (I + 12)).Height = ScrRate * 800
				Controls("CmdRpt" & (I + 16)).Height = ScrRate * 800
				Controls("CmdRpt" & (I + 20)).Height = ScrRate * 800
				Controls("CmdRpt" & I).Width = ScrRate2 * 2000
				Controls("CmdRpt" & (I + 4)).Width = ScrRate2 * 2000
				Controls("CmdRpt" & (I + 8)).Width = ScrRate2 * 2000
				Controls("CmdRpt" & (I + 12)).Width = ScrRate2 * 2000
				Controls("CmdRpt" & (I + 16)).Width = ScrRate2 * 2000
				Controls("CmdRpt" & (I + 20)).Width = ScrRate2 * 2000
			End If
		Next
		CmdTfrBuy.Visible = True
		CmdTfrBuy.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdTfrBuy.Top = 8 * 100 * ScrRate
		CmdTfrBuy.Left = 85 * 100 * ScrRate2
		CmdTfrBuy.Height = 6 * 100 * ScrRate
		CmdTfrBuy.Width = 100
		CmdTfrBuy.ForeColor = Color.Red
		CmdTfrBuy.Text = "電匯採購"

		CmdCardBuy.Visible = True
		CmdCardBuy.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdCardBuy.Top = 15 * 100 * ScrRate
		CmdCardBuy.Left = 85 * 100 * ScrRate2
		CmdCardBuy.Height = 6 * 100 * ScrRate
		CmdCardBuy.Width = 100
		CmdCardBuy.ForeColor = Color.Red
		CmdCardBuy.Text = "信用卡採購"

		CmdExtend.Visible = True
		CmdExtend.Font = New Drawing.Font("細明體", 9 * FontRate)
		CmdExtend.Top = 22 * 100 * ScrRate
		CmdExtend.Left = 85 * 100 * ScrRate2
		CmdExtend.Height = 6 * 100 * ScrRate
		CmdExtend.Width = 100
		CmdExtend.ForeColor = Color.Red
		CmdExtend.Text = "付款後展期"

		' Only CmdRpt0 and CmdRpt2–CmdRpt10 get captions; CmdRpt1 and CmdRpt11–CmdRpt23 stay
		' visible with empty text.
		CmdRpt0.BackColor = Color.Yellow
		CmdRpt0.ForeColor = Color.Red
		CmdRpt0.Text = "*由系統建立各種報表資料庫及線上教學[最少要做一次]"
		CmdRpt1.BackColor = Color.Yellow
		CmdRpt1.ForeColor = Color.Red
		CmdRpt1.Text = ""
		CmdRpt2.Text = "*如何轉報價單或P/I[EXCEL]及各種報表"
		CmdRpt3.Text = "*如何利用報價單或P/I轉詢價單"
		CmdRpt4.Text = "如何修改報價單或 P/I"
		CmdRpt5.Text = "*如何下訂單[EXCEL]"
		CmdRpt6.Text = "如何轉印裝箱單, INVOICE.."
		CmdRpt7.Text = "如何付款給工廠[應付]"
		CmdRpt8.Text = "如何查詢客戶應收款"
		CmdRpt9.Text = "如何查詢接單統計"
		CmdRpt10.Text = "如何查詢出貨統計"
		CmdRpt11.Text = ""
		CmdRpt12.Text = ""
		CmdRpt13.Text = ""
		CmdRpt14.Text = ""
		CmdRpt15.Text = ""
		CmdRpt16.Text = ""
		CmdRpt17.Text = ""
		CmdRpt18.Text = ""
		CmdRpt19.Text = ""
		CmdRpt20.Text = ""
		CmdRpt21.Text = ""
		CmdRpt22.Text = ""
		CmdRpt23.Text = ""
		' This block must run after the grid layout because it reads CmdRpt0's new Left and Top;
		' the target point is 30 right of and 10 below the button's corner, converted and scaled
		' the same way as in CmdTutor5_Click.
		If ProSinMdl01.GoToTutor = "DIRECT" Then
			ExpBrarorexA.pt01 = New Point(CmdRpt0.Left + 30, CmdRpt0.Top + 10)
			ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
			ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
			ExpBrarorexA.x1 = CInt(ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width)
			ExpBrarorexA.y1 = CInt(ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height)
			ExpBrarorexA.mouse_event(32775, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
		End If
	End Sub

	Private Sub CmdRpt0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdRpt0.Click
		' Uses the same DayOver test as CmdShow1_Click, but the non-expired case sets "Y" rather
		' than "N", so opening this item turns tutorial status back on.
		If ProSinMdl01.DayOver = "Y" Then
			ExpBrarorexA.TutorStatus = "X"
		Else
			ExpBrarorexA.TutorStatus = "Y"
		End If
		' ReportTurn, Cmd0Trn and the three cleared strings are set before ReportTutor.Show(), so
		' they already hold this entry's values when that form opens.
		ProSinMdl01.ReportTurn = 0
		ExpTableStru.Cmd0Trn = "1"
		ExpTableStru.PIQT = ""
		ProSinMdl01.Para = ""
		ProSinMdl01.Para2 = ""
		ReportTutor.Show()
	End Sub
	'需建立表單及報表基本資料
	Private Sub CmdRpt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRpt1.Click
		If ProSinMdl01.DayOver = "Y" Then
			ExpBrarorexA.TutorStatus = "X"
		Else
			ExpBrarorexA.TutorStatus = "Y"
		End If
		' Sets the same status and Cmd0Trn as CmdRpt0_Click, with ReportTurn 1, but opens no form;
		' only the message box follows.
		ProSinMdl01.ReportTurn = 1
		ExpTableStru.Cmd0Trn = "1"
		MsgBox("建置中") '先暫時不做開啟頁面
	End Sub

End Class
