' Builds the input screen for recalculating unit prices on a quotation or a P/I, then passes
' control to the recalculation routine. PiQtPrcChk sizes the form and lays out a prompt, a
' read-only document-number box, three option groups (formula, cost basis, range) and a percent
' box. It sets default choices and puts the focus on the percent box. Clicking CmdPrt calls
' PiQtRePrc, which works from the choices left on the form.
Partial Public Class ExpPiQtStm2
	Inherits System.Windows.Forms.Form
#Region "Windows Form 設計工具產生的程式碼 "
#End Region

	''' <summary>
	''' ControlHide runs first; the screen is built only when Para is "PIPRC" or "QTPRC", and any
	''' other value leaves the method with nothing laid out.
	''' </summary>
	Sub PiQtPrcChk()
		Dim I As Integer
		ControlHide()
		'按鈕由此開始執行
		If Para = "PIPRC" Or Para = "QTPRC" Then
			' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2; adding
			' ScrRate2 * 0 leaves Left unchanged.
			Top = ScrRate * 0
			Left = Left + ScrRate2 * 0
			Height = ScrRate * 7200
			Width = ScrRate2 * 9600
			'------------
			LblExp10.Visible = True
			LblExp10.Font = New System.Drawing.Font("細明體", 11.0F)
			LblExp10.Top = ScrRate * 500
			LblExp10.Left = ScrRate2 * 0
			LblExp10.Height = ScrRate * 300
			LblExp10.Width = ScrRate2 * 5000
			If Para = "QTPRC" Then
				LblExp10.Text = "您要將那張報價單重算單價, 請輸入報價單編號:"
			End If
			If Para = "PIPRC" Then
				LblExp10.Text = "您要將那張P/I[官票]重算單價, 請輸入報P/I編號:"
			End If
			TextQtNo.Font = New System.Drawing.Font("細明體", 11.0F)
			TextQtNo.Visible = True
			TextQtNo.Top = LblExp10.Top
			TextQtNo.Left = LblExp10.Left + LblExp10.Width + ScrRate2 * 50
			TextQtNo.Height = ScrRate * 300
			TextQtNo.Width = ScrRate2 * 2000
			' The number comes from PINO and the box is disabled, so the user cannot change which
			' document gets recalculated.
			TextQtNo.Text = PINO
			TextQtNo.Enabled = False

			FramKind.Visible = True
			FramKind.Top = ScrRate * 1000
			FramKind.Left = ScrRate2 * 300
			FramKind.Width = ScrRate2 * 6000
			FramKind.Height = ScrRate * 600
			FramKind.Text = "價錢之算法根據:"
			' OptKind0 to OptKind3 are found by name in FramKind.Controls and spaced 1250 apart;
			' for example, I = 2 gives Left = ScrRate2 * 3000.
			For I = 0 To 3
				FramKind.Controls("OptKind" & I).Visible = True
				FramKind.Controls("OptKind" & I).Top = ScrRate * 200
				FramKind.Controls("OptKind" & I).Left = ScrRate2 * 500 + ScrRate2 * I * 1250
				FramKind.Controls("OptKind" & I).Width = ScrRate2 * 1250
				FramKind.Controls("OptKind" & I).Height = ScrRate * 250
				FramKind.Controls("OptKind" & I).Text = "公式 " & CStr(I + 1)
			Next
			' The default formula comes from MCAC: "1", "3" and "4" pick the button with that
			' number, and any other value, including empty, picks OptKind2.
			If MCAC = "4" Then
				Optkind4.Checked = True
			ElseIf MCAC = "3" Then
				OptKind3.Checked = True
			ElseIf MCAC = "1" Then
				OptKind1.Checked = True
			Else
				OptKind2.Checked = True
			End If
			'---------------
			FramIndex.Visible = True
			' Each frame sits 600 scaled units below the one above it.
			FramIndex.Top = FramKind.Top + ScrRate * 600
			FramIndex.Left = ScrRate2 * 300
			FramIndex.Width = ScrRate2 * 6000
			FramIndex.Height = ScrRate * 500
			FramIndex.Text = "計算之成本根據:"
			For I = 0 To 2
				FramIndex.Controls("OptIndex" & I).Visible = True
				FramIndex.Controls("OptIndex" & I).Top = ScrRate * 200
				FramIndex.Controls("OptIndex" & I).Left = ScrRate2 * 500 + ScrRate2 * I * 1800
				FramIndex.Controls("OptIndex" & I).Width = ScrRate2 * 1500
				FramIndex.Controls("OptIndex" & I).Height = ScrRate * 250
			Next
			OptIndex0.Text = "報 價"
			OptIndex1.Text = "報價成本"
			OptIndex2.Text = "採購成本"
			OptIndex0.Checked = True
			'-----------------
			FramDes.Visible = True
			FramDes.Top = FramIndex.Top + ScrRate * 600
			FramDes.Left = ScrRate2 * 300
			FramDes.Width = ScrRate2 * 6000
			FramDes.Height = ScrRate * 500
			FramDes.Text = "重算之範圍:"
			For I = 0 To 1
				FramDes.Controls("OptDes" & I).Visible = True
				FramDes.Controls("OptDes" & I).Top = ScrRate * 200
				FramDes.Controls("OptDes" & I).Left = ScrRate2 * 500 + ScrRate2 * I * 2500
				FramDes.Controls("OptDes" & I).Width = ScrRate2 * 2000
				FramDes.Controls("OptDes" & I).Height = ScrRate * 250
			Next
			OptDes0.Text = "全  部"
			OptDes1.Text = "報價為 0 者"
			OptDes0.Checked = True
			'--------------
			LblExp9.Visible = True
			LblExp9.Top = FramDes.Top + ScrRate * 800
			LblExp9.Left = ScrRate2 * 0
			LblExp9.Height = ScrRate * 300
			LblExp9.Width = ScrRate2 * 7000
			' The percent means different things for the two bases: it is a share of the quotation
			' price for "報 價" and a profit margin for the cost options.
			LblExp9.Text = "選報價者請輸要照幾 % [不要輸%] 來算 ! 選成本者, 是輸利潤要幾 % [不要輸%] ! 兩者不一樣的 !"
			TextPcnt.Visible = True
			TextPcnt.Top = LblExp9.Top
			TextPcnt.Left = LblExp9.Left + LblExp9.Width
			TextPcnt.Width = ScrRate2 * 750
			TextPcnt.Height = ScrRate * 300
			TextPcnt.Text = ""
			CmdPrt.Visible = True
			CmdPrt.Top = LblExp9.Top + ScrRate * 800
			CmdPrt.Left = 0
			CmdPrt.Height = ScrRate * 400
			CmdPrt.Width = ScrRate2 * 4800
			CmdPrt.Text = "選好後請點此一下繼續做"
			CmdEnd.Visible = True
			CmdEnd.Top = LblExp9.Top + ScrRate * 800
			CmdEnd.Left = ScrRate2 * 4800
			CmdEnd.Height = ScrRate * 400
			CmdEnd.Width = ScrRate2 * 4800
			CmdEnd.Text = "結         束"
			'---------------------------------------
			TextPcnt.Focus()
		End If
	End Sub
	''' <summary>
	''' Nothing is checked here; PiQtRePrc reads the choices directly from the form.
	''' </summary>
	Private Sub CmdPrt_Click() Handles CmdPrt.Click
		PiQtRePrc()
	End Sub
End Class
