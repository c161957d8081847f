' Prints a bordered form from the ExpOrigin text boxes onto the Printer object, row by row, after
' an optional print dialog. The printed labels include SHIPPER, CONSIGNEE, NOTIFY PARTY, the port
' fields, cargo details and totals. SoDataP is the only method shown. It reads the shared FSTPRT
' flag, then either closes Rs20 and Conn20 or lays out the page using two counters that move
' together: CY, the vertical pen position, and PAGEREST, the height still free on the page. Column
' edges come from FldPnt1 to FldPnt5, set at the start. Both outcomes end by calling ControlHide
' and leaving CmdEnd as the only visible button.
Option Strict Off
Option Explicit On
Partial Public Class ExpOrigin
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The outcome is left in shared state rather than returned: FSTPRT, Pag and the caption of
	''' CmdEnd. The dialog only appears when FSTPRT is "Y" on entry. If FSTPRT is already "N",
	''' printing starts without asking. If it is already "STOP", the cancel path runs straight away.
	''' </summary>
	Public Sub SoDataP()
		If FSTPRT = "Y" Then
			AA = PDialog1.ShowDialog
			' ShowDialog returns a DialogResult, and OK has the value 1. Any other result, such as
			' Cancel or closing the dialog, sets "STOP". An OK sets "N", so a later call with the
			' same flag skips the dialog.
			If AA <> 1 Then FSTPRT = "STOP" Else FSTPRT = "N"
		End If
		If FSTPRT = "STOP" Then
			' The recordset is closed before the connection it was opened on. On the print path
			' neither is closed here.
			Rs20.Close()
			Conn20.Close()
			RsOp20 = "N"
			Call ControlHide()
			CmdEnd.Visible = True
			' The caption tells the user they cancelled and should click here to return to the
			' main screen.
			CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
			' Vertical values (Top, Height) are scaled by ScrRate and horizontal ones (Left,
			' Width) by ScrRate2. With ScrRate = 1.2, Top becomes CInt(3000) = 3000.
			CmdEnd.Top = CInt(ScrRate * 2500)
			CmdEnd.Left = CInt(ScrRate2 * 2000)
			CmdEnd.Height = CInt(ScrRate * 600)
			CmdEnd.Width = CInt(ScrRate2 * 5600)
		Else
			' HAVEPRT is reset here but not read anywhere in this method.
			HAVEPRT = "N"
			' PAGEREST counts down from PAGEHIGH as rows are printed. CY starts at 400, but the
			' full 14000 is the starting budget, so the top offset is not charged against it.
			PAGEHIGH = 14000
			PAGEREST = PAGEHIGH
			' TtlWidth equals FldPnt5 but is not used below.
			TtlWidth = 10773
			LINH = 300
			' CX is set but not read below. FldPnt1 (200) and FldPnt5 (10773) are the left and
			' right outer borders. FldPnt2 and FldPnt3 are the label/value boundaries for the
			' general and route blocks. FldPnt4 splits the totals column.
			CX = 200
			CY = 400
			FldPnt1 = 200
			FldPnt2 = 3000
			FldPnt3 = 3600
			FldPnt4 = 6773
			FldPnt5 = 10773
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.DrawStyle = 0 'Solid
			Pag = 1
			' MTIT is reset to "0" before every ChtTitle call, both here and after a page break.
			' Whatever CY ChtTitle leaves behind is the base for the rows below.
			MTIT = "0"
			ChtTitle()
			' A 150 gap follows the title, and PAGEREST is reduced by the same amount to keep the
			' two counters in step.
			CY = CY + 150
			PAGEREST = PAGEREST - 150
			Printer.DrawWidth = 4
			' The addressee row is taller than normal: LINH + 150 = 450. Its text is placed at CY
			' + 75, which centres an 11-point line in that box.
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH + 150))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH + 150))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 50)
			Printer.CurrentY = (CY + 75)
			' The runs of spaces leave blank areas on the printed line. Only the S/O number from
			' Text831 is filled in.
			Printer.Print("致:                 公司              先生/小姐                    S/O NO.:" & Trim(Text831.Text))
			
			CY = CY + LINH + 150
			PAGEREST = PAGEREST - LINH - 150
			Printer.DrawWidth = 1
			' A thin line (DrawWidth 1) separates blocks. The vertical edges of every row are
			' drawn thick (DrawWidth 4), so the outer frame stays heavy.
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH + 150))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH + 150))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 400)
			Printer.CurrentY = (CY + 75)
			Printer.Print("茲傳上敝公司 B/L 做件明細, 請速回 FAX 或 E-MAIL")
			
			CY = CY + LINH + 150
			PAGEREST = PAGEREST - LINH - 150
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			' XFont is only used for measuring label widths. It must match the font the label is
			' printed in, or the right alignment will drift.
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			' The label is right-aligned so that it ends just left of FldPnt2, while its value
			' starts at FldPnt2 + 30. For example, a measured width of 60 becomes 60 × 15 = 900,
			' so CurrentX = 3000 − 900 = 2100.
			Printer.CurrentX = (FldPnt2 - g.MeasureString("SHIPPER: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("SHIPPER:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text80.Text))
			
			' Each normal row is LINH (300) tall, and its text sits at CY + 35. Every row advances
			' CY and reduces PAGEREST by the same LINH.
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			' The second and third shipper lines print only in the value column, with no label.
			' Their side borders make them look like one block.
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text81.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text82.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			' The thin line closes the shipper block. The CONSIGNEE block starts on the same CY.
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 - g.MeasureString("CONSIGNEE: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("CONSIGNEE:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text83.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text84.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text85.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			' An optional line is skipped entirely when its trimmed text is empty: no border, no
			' gap, and no change to CY. The consignee block therefore ranges from 3 to 6 rows.
			If Trim(Text86.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text86.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text87.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text87.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text88.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text88.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			' The notify block follows the same pattern as consignee: two fixed lines, then up to
			' three optional lines (Text811 to Text813).
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 - g.MeasureString("NOTIFY PARTY: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("NOTIFY PARTY:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text89.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text810.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			If Trim(Text811.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text811.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text812.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text812.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text813.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt2 + 30)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text813.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			' The route block uses FldPnt3 (3600) as its boundary, which leaves room for longer
			' labels such as PLACE OF DELIVERY. XFont is switched to the Chinese font so the
			' Chinese label is measured in the font it will be printed in.
			XFont = New System.Drawing.Font("標楷體", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 - g.MeasureString("船名, 行次: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("船名, 行次:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text814.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			XFont = New System.Drawing.Font("標楷體", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 - g.MeasureString("裝貨港: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("裝貨港:")
			
			' XFont goes back to the Latin font before the next label, which is measured in it.
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text815.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 - g.MeasureString("PLACE OF DELIVERY: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("PLACE OF DELIVERY:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text816.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 - g.MeasureString("PORT OF DISCHARGE: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("PORT OF DISCHARGE:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt3 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text817.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			XFont = New System.Drawing.Font("標楷體", 11)
			' The cargo label is Chinese, so it is measured with the Chinese XFont set just above.
			' Its three continuation rows (Text819 to Text821) print only values at FldPnt2 + 30.
			Printer.CurrentX = (FldPnt2 - g.MeasureString("貨品明細: ", XFont).Width * 15)
			Printer.CurrentY = (CY + 35)
			Printer.Print("貨品明細:")
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text818.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text819.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text820.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt2 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text821.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 1
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			
			' Four rows in this block have a third vertical line at FldPnt4. It splits a left
			' column of lines (starting with Text832) from a right column of totals.
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			' The label sits at FldPnt1 + 30, but all text on this and the following left-column
			' rows starts at FldPnt1 + 600. This keeps the left-column lines aligned under the
			' first one.
			Printer.CurrentX = (FldPnt1 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print("嘜頭:")
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text832.Text))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print("總件數:")
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 900)
			Printer.CurrentY = (CY + 35)
			' Right-column values start at FldPnt4 + 900, past the labels at FldPnt4 + 30. Two
			' text boxes are joined with one space, so an empty second box leaves a trailing
			' space.
			Printer.Print(Trim(Text823.Text) & " " & Trim(Text824.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text833.Text))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print("總毛重:")
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 900)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text825.Text) & " " & Trim(Text826.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text834.Text))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print("總材積:")
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 900)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text827.Text) & " " & Trim(Text828.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text835.Text))
			
			Printer.FontName = "標楷體"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 30)
			Printer.CurrentY = (CY + 35)
			Printer.Print("運費:")
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt4 + 900)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text829.Text))
			
			Printer.DrawWidth = 4
			' This thick line runs only from FldPnt4 to FldPnt5, below the freight row. The rows
			' after it draw no FldPnt4 divider, so this line closes off the right column.
			Printer.Line((FldPnt4), (CY + LINH), (FldPnt5), (CY + LINH))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			' Text836 to Text842 are always printed, each taking a row even when empty. None of
			' the rows before the loop below compares PAGEREST with anything.
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text836.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text837.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text838.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text839.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text840.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text841.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
			Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt1 + 600)
			Printer.CurrentY = (CY + 35)
			Printer.Print(Trim(Text842.Text))
			
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			' Text843 to Text854 are optional rows, skipped when empty. Like the rows above, they
			' advance CY without checking the remaining height.
			If Trim(Text843.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text843.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text844.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text844.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text845.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text845.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text846.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text846.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text847.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text847.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text848.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text848.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text849.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text849.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text850.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text850.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text851.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text851.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text852.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text852.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text853.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text853.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			If Trim(Text854.Text) <> "" Then
				Printer.DrawWidth = 4
				Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
				Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
				
				Printer.FontName = "TIMES NEW ROMAN"
				Printer.FontSize = 11
				Printer.CurrentX = (FldPnt1 + 600)
				Printer.CurrentY = (CY + 35)
				Printer.Print(Trim(Text854.Text))
				
				CY = CY + LINH
				PAGEREST = PAGEREST - LINH
			End If
			
			' The control names are built from dr, giving Text855 through Text866. These rows are
			' the only ones tested against the remaining page height before printing.
			For dr As Integer = 55 To 66
				If Trim(Me.Controls("Text8" & dr).Text) <> "" Then
					' The threshold is LINH × 5 = 1500. With PAGEREST = 1600 a row prints and
					' leaves 1300, so the next non-empty row takes the break branch instead.
					If PAGEREST >= LINH * 5 Then
						Printer.DrawWidth = 4
						Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
						Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
						
						Printer.FontName = "TIMES NEW ROMAN"
						Printer.FontSize = 11
						Printer.CurrentX = (FldPnt1 + 600)
						Printer.CurrentY = (CY + 35)
						Printer.Print(Trim(Me.Controls("Text8" & dr).Text))
						
						CY = CY + LINH
						PAGEREST = PAGEREST - LINH
					Else
						' The break branch closes the current page: a thick bottom border, one row
						' of advance, then the page number near the right edge at FldPnt5 − 1000.
						Printer.DrawWidth = 4
						Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
						
						CY = CY + LINH
						PAGEREST = PAGEREST - LINH
						
						Printer.FontName = "TIMES NEW ROMAN"
						Printer.FontSize = 11
						Printer.CurrentX = (FldPnt5 - 1000)
						Printer.CurrentY = (CY + 35)
						Printer.Print("PAGE: " & Pag)
						' Pag is incremented only after NewPage, so the number printed is the
						' number of the page being closed.
						Printer.NewPage()
						Pag = Pag + 1
						PAGEREST = PAGEHIGH
						
						' CY restarts at 0, not 400 as on the first page, so continuation pages
						' start higher.
						CY = 0
						MTIT = "0"
						ChtTitle()
						CY = CY + 150
						PAGEREST = PAGEREST - 150
						Printer.DrawWidth = 4
						Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
						Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH + 150))
						Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH + 150))
						
						Printer.FontName = "標楷體"
						Printer.FontSize = 11
						Printer.CurrentX = (FldPnt1 + 50)
						Printer.CurrentY = (CY + 75)
						' Only the addressee row is repeated on a continuation page. The second
						' header line and the earlier blocks are not.
						Printer.Print("致:                 公司              先生/小姐                    S/O NO.:" & Trim(Text831.Text))
						
						CY = CY + LINH + 150
						PAGEREST = PAGEREST - LINH - 150
						Printer.DrawWidth = 1
						Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
						
						Printer.DrawWidth = 4
						Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
						Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
						
						Printer.FontName = "TIMES NEW ROMAN"
						Printer.FontSize = 11
						Printer.CurrentX = (FldPnt1 + 600)
						Printer.CurrentY = (CY + 35)
						' The row that triggered the break is printed here, under the repeated
						' header, so it is not lost. Later rows in the loop continue on this page.
						Printer.Print(Trim(Me.Controls("Text8" & dr).Text))
						
						CY = CY + LINH
						PAGEREST = PAGEREST - LINH
					End If
				End If
			Next 
			
			' The last page closes the same way as a page break: bottom border, one row of
			' advance, then the page number.
			Printer.DrawWidth = 4
			Printer.Line((FldPnt1), (CY), (FldPnt5), (CY))
			CY = CY + LINH
			PAGEREST = PAGEREST - LINH
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = (FldPnt5 - 1000)
			Printer.CurrentY = (CY + 35)
			Printer.Print("PAGE: " & Pag)
			Printer.NewPage()
			' EndDoc follows NewPage to finish the print job after the last page.
			Printer.EndDoc()
			
			' The success path leaves Rs20 and Conn20 as they were. Only the cancel path closes
			' them.
			Call ControlHide()
			CmdEnd.Visible = True
			' The caption says printing is finished and asks the user to click here. Its size and
			' position use the same ScrRate/ScrRate2 scaling as the cancel message, with smaller
			' base values.
			CmdEnd.Text = "印好了, 請點一下這裏 !!"
			CmdEnd.Top = CInt(ScrRate * 1750)
			CmdEnd.Left = CInt(ScrRate2 * 1500)
			CmdEnd.Height = CInt(ScrRate * 500)
			CmdEnd.Width = CInt(ScrRate2 * 2000)
		End If
	End Sub
End Class
