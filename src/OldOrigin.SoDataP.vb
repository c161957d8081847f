' Prints a shipping-order (S/O) bill-of-lading detail sheet on the Printer object. It draws a
' bordered form from the top of the page down, filling it from the form's Text8xx text boxes.
' SoDataP first settles FSTPRT through the print dialog, and then either aborts (closing Rs20 and
' Conn20) or draws the sheet. While drawing it keeps a pen position CY and a remaining-height
' budget PAGEREST, and every row advances CY and shrinks PAGEREST by the same amount. ChtTitle is
' called after Pag, MTIT and CY are set, and only the last group of lines (Text855 to Text866)
' checks PAGEREST and can start a new page.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class OldOrigin
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The dialog is shown only when FSTPRT is "Y". With "N" or any other value except "STOP", the
	''' sheet prints straight away without asking.
	''' </summary>
	Public Sub SoDataP()
		' DR runs from 55 to 66 in the final loop, where it is joined to "Text8" to build control
		' names.
		Dim DR As Integer
		
		If FSTPRT = "Y" Then
			AA = PDialog1.ShowDialog
			' A dialog result of 1 (DialogResult.OK) sets FSTPRT to "N", so later calls skip the
			' dialog. Any other result sets it to "STOP", which the next block acts on.
			If AA <> 1 Then FSTPRT = "STOP" Else FSTPRT = "N"
		End If
		
		If FSTPRT = "STOP" Then
			' On the cancel path, the Rs20 recordset and the Conn20 connection are closed and
			' RsOp20 is set to "N". Nothing is sent to the printer before the sub exits.
			Rs20.Close()
			Conn20.Close()
			RsOp20 = "N"
			ControlHide()
			CmdEnd.Visible = True
			CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
			' CmdEnd's vertical values scale by ScrRate and its horizontal values by ScrRate2.
			' With both at 1, the button is 5600 by 600 with its corner at 2000, 2500.
			CmdEnd.Top = ScrRate * 2500
			CmdEnd.Left = ScrRate2 * 2000
			CmdEnd.Height = ScrRate * 600
			CmdEnd.Width = ScrRate2 * 5600
			Exit Sub
		End If
		
		' HAVEPRT is reset to "N" here and is not read again in this sub.
		HAVEPRT = "N"
		
		' PAGEREST starts at PAGEHIGH (14000) and drops by exactly the amount CY grows. The
		' page-break test in the loop relies on this.
		PAGEHIGH = 14000: PAGEREST = PAGEHIGH
		TtlWidth = 10773
		' Every ordinary row is LINH (300) tall. The first page starts drawing at CY 400, while
		' continuation pages start at 0.
		LINH = 300: CX = 200: CY = 400
		' These are the column stops. FldPnt1 and FldPnt5 are the left and right borders (FldPnt5
		' equals TtlWidth). FldPnt2 is the value column for the party blocks, FldPnt3 the value
		' column for the routing block, and FldPnt4 the split for the totals column.
		FldPnt1 = 200: FldPnt2 = 3000: FldPnt3 = 3600
		FldPnt4 = 6773: FldPnt5 = 10773
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.DrawStyle = 0 '0 - Solid
		' Pag starts at 1 and MTIT is set before ChtTitle runs. CY after the call is whatever
		' ChtTitle leaves, and the next line adds a 150 gap below the title.
		Pag = 1: MTIT = "0": Call ChtTitle()
		CY = CY + 150: PAGEREST = PAGEREST - 150
		Printer.DrawWidth = 4
		' The box opens with a thick top line. The header row is LINH+150 (450) tall, so its side
		' borders are drawn that long and its text sits at CY+75.
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH + 150)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH + 150)
		
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 50
		Printer.CurrentY = CY + 75
		' The salutation keeps its runs of spaces between the fixed words. The S/O number from
		' Text831 is appended at the end of the line.
		Printer.Print("致:                 公司              先生/小姐                    S/O NO.:" & VB.Trim(Text831.Text))
		'*****************************************************************************
		CY = CY + LINH + 150: PAGEREST = PAGEREST - LINH - 150
		' Horizontal separators inside the box use width 1. DrawWidth is set back to 4 right
		' after, so the side borders stay thick.
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.DrawWidth = 4
		' Each row draws its own left and right border segments, from CY to CY plus the row
		' height, so the borders stack into continuous lines.
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH + 150)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH + 150)
		
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 400
		Printer.CurrentY = CY + 75
		Printer.Print("茲傳上敝公司 B/L 做件明細, 請速回 FAX 或 E-MAIL")
		'*****************************************************************************
		CY = CY + LINH + 150: PAGEREST = PAGEREST - LINH - 150
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		' XFont is used only to measure label widths. It must match the font the label is printed
		' in, or the right alignment drifts.
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		' This right-aligns the label so it ends at FldPnt2. The measured width of "SHIPPER: " is
		' scaled by 15 and subtracted from the column start; for example, a width of 60 gives 900,
		' so the label starts at 2100. The trailing space is measured but not printed, which
		' leaves a gap before the value at FldPnt2+30.
		Printer.CurrentX = FldPnt2 - (g.MeasureString("SHIPPER: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("SHIPPER:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		' Shipper takes three rows (Text80, Text81, Text82). Each row is always printed and CY
		' always advances, even when the box is empty.
		Printer.Print(VB.Trim(Text80.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text81.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text82.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		' A thin separator opens the consignee block, which has three fixed rows followed by up to
		' three optional rows.
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		' XFont still holds Times New Roman 11 from the earlier assignment, which matches the
		' English label being measured.
		Printer.CurrentX = FldPnt2 - (g.MeasureString("CONSIGNEE: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("CONSIGNEE:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text83.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text84.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text85.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		' Optional rows follow. When a box trims to empty, its borders, text and CY advance are
		' all skipped, so the block shrinks. For example, if Text86 is blank and Text87 is filled,
		' Text87 takes the row Text86 would have used.
		If VB.Trim(Text86.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text86.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		' Same optional-row pattern as Text86; this row also adds LINH only when it prints.
		If VB.Trim(Text87.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text87.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text88.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text88.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		' A thin separator opens the notify-party block, again right-aligned to FldPnt2.
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		' "NOTIFY PARTY: " is measured with the Times XFont, which matches the font it is printed
		' in.
		Printer.CurrentX = FldPnt2 - (g.MeasureString("NOTIFY PARTY: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("NOTIFY PARTY:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text89.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text810.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		' Notify-party rows Text811 to Text813 collapse when blank, in the same way as the
		' consignee extras.
		If VB.Trim(Text811.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text811.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text812.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text812.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text813.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt2 + 30
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text813.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		' This separator is drawn without advancing CY, so the vessel row that follows starts
		' exactly on this line.
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		'*****************************************************************************
		XFont = New Font("標楷體", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		' Labels in the routing block are right-aligned to FldPnt3 (3600) rather than FldPnt2
		' (3000), so the longer labels such as "PLACE OF DELIVERY:" fit left of the values. The
		' measurement uses 標楷體 because the label is printed in that font.
		Printer.CurrentX = FldPnt3 - (g.MeasureString("船名, 行次: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("船名, 行次:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text814.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("標楷體", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 - (g.MeasureString("裝貨港: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("裝貨港:")
		
		' XFont is switched back to Times New Roman before the English labels below are measured.
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text815.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		' This English label ends at FldPnt3. Its value starts 30 to the right, in line with the
		' other routing rows.
		Printer.CurrentX = FldPnt3 - (g.MeasureString("PLACE OF DELIVERY: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("PLACE OF DELIVERY:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text816.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 - (g.MeasureString("PORT OF DISCHARGE: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("PORT OF DISCHARGE:")
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt3 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text817.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		' The goods-description block goes back to the FldPnt2 columns. It always prints four
		' rows, Text818 to Text821.
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		XFont = New Font("標楷體", 11)
		' The Chinese label is measured with a matching 標楷體 XFont, then XFont returns to Times New
		' Roman for the value.
		Printer.CurrentX = FldPnt2 - (g.MeasureString("貨品明細: ", XFont).Width * 15)
		Printer.CurrentY = CY + 35
		Printer.Print("貨品明細:")
		
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text818.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text819.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text820.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt2 + 30
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text821.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		' The marks and totals section adds a thick divider at FldPnt4. For four rows it splits
		' the page into a left marks column and a right totals column.
		Printer.DrawWidth = 1
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 30
		Printer.CurrentY = CY + 35
		Printer.Print("嘜頭:")
		'----------
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		' The first marks line, Text832, starts at FldPnt1+600, past the label. Every later marks
		' line uses the same offset so they line up under it.
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text832.Text))
		'----------
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		' Totals labels sit at FldPnt4+30 and their values at FldPnt4+900, so the labels and
		' values in the right column form two aligned columns.
		Printer.CurrentX = FldPnt4 + 30
		Printer.CurrentY = CY + 35
		Printer.Print("總件數:")
		'----------
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 900
		Printer.CurrentY = CY + 35
		' A quantity and its unit come from two boxes joined by one space. For example, "120" and
		' "CTNS" print as "120 CTNS", and a blank unit leaves a trailing space.
		Printer.Print(VB.Trim(Text823.Text) & " " & VB.Trim(Text824.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text833.Text))
		'----------
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 30
		Printer.CurrentY = CY + 35
		Printer.Print("總毛重:")
		'----------
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 900
		Printer.CurrentY = CY + 35
		' Gross weight uses the same pattern, with Text825 and Text826 joined by one space.
		Printer.Print(VB.Trim(Text825.Text) & " " & VB.Trim(Text826.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text834.Text))
		'----------
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 30
		Printer.CurrentY = CY + 35
		Printer.Print("總材積:")
		'----------
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 900
		Printer.CurrentY = CY + 35
		' Measurement uses the same pattern, with Text827 and Text828 joined by one space.
		Printer.Print(VB.Trim(Text827.Text) & " " & VB.Trim(Text828.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text835.Text))
		'----------
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 30
		Printer.CurrentY = CY + 35
		Printer.Print("運費:")
		'----------
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt4 + 900
		Printer.CurrentY = CY + 35
		' Freight is a single box with no unit box appended.
		Printer.Print(VB.Trim(Text829.Text))
		
		Printer.DrawWidth = 4
		' A thick line along the bottom of the freight row closes only the right-hand totals box,
		' from FldPnt4 to FldPnt5. Later rows draw no FldPnt4 divider, so the marks lines below
		' span the full width.
		Printer.Line(FldPnt4, CY + LINH, FldPnt5, CY + LINH)
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		' Marks lines Text836 to Text842 are always printed at the marks offset, even when empty.
		Printer.Print(VB.Trim(Text836.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		XFont = New Font("TIMES NEW ROMAN", 11)
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text837.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text838.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text839.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text840.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text841.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt1 + 600
		Printer.CurrentY = CY + 35
		Printer.Print(VB.Trim(Text842.Text))
		'*****************************************************************************
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		' Marks lines Text843 to Text854 are optional and collapse when blank. None of them checks
		' PAGEREST.
		If VB.Trim(Text843.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text843.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text844.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text844.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text845.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text845.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text846.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text846.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text847.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text847.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text848.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text848.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text849.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text849.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text850.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text850.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text851.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text851.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text852.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text852.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text853.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text853.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		If VB.Trim(Text854.Text) <> "" Then
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = 11
			Printer.CurrentX = FldPnt1 + 600
			Printer.CurrentY = CY + 35
			Printer.Print(VB.Trim(Text854.Text))
			CY = CY + LINH: PAGEREST = PAGEREST - LINH
		End If
		
		' Text855 to Text866 are found by name, for example "Text8" & 55 gives "Text855". Only
		' these rows can trigger a page break.
		For DR = 55 To 66
			If VB.Trim(Me.Controls("Text8" & DR).Text) <> "" Then
				' A row prints on the current page only while at least five rows (LINH*5 = 1500)
				' remain. For example, with PAGEREST at 1700 the row prints and leaves 1400; the
				' next non-blank row then fails the test and breaks the page.
				If PAGEREST >= LINH * 5 Then
					Printer.DrawWidth = 4
					Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
					Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
					
					Printer.FontName = "TIMES NEW ROMAN"
					Printer.FontSize = 11
					Printer.CurrentX = FldPnt1 + 600
					Printer.CurrentY = CY + 35
					Printer.Print(VB.Trim(Me.Controls("Text8" & DR).Text))
					CY = CY + LINH: PAGEREST = PAGEREST - LINH
				Else
					' On a break, the current box is closed with a thick line and CY moves down
					' one row. The page number is printed near the right edge, then NewPage is
					' called and Pag is incremented.
					Printer.DrawWidth = 4
					Printer.Line(FldPnt1, CY, FldPnt5, CY)
					CY = CY + LINH: PAGEREST = PAGEREST - LINH
					
					Printer.FontName = "TIMES NEW ROMAN"
					Printer.FontSize = 11
					Printer.CurrentX = FldPnt5 - 1000
					Printer.CurrentY = CY + 35
					Printer.Print("PAGE: " & Pag)
					Printer.NewPage()
					Pag = Pag + 1
					' The continuation page resets PAGEREST to PAGEHIGH and starts CY at 0, not
					' 400, before calling ChtTitle. The 150 gap and the 450-tall header row are
					' then charged to PAGEREST just as on the first page.
					PAGEREST = PAGEHIGH: CY = 0: MTIT = "0": Call ChtTitle()
					CY = CY + 150: PAGEREST = PAGEREST - 150
					Printer.DrawWidth = 4
					Printer.Line(FldPnt1, CY, FldPnt5, CY)
					Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH + 150)
					Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH + 150)
					
					Printer.FontName = "標楷體"
					Printer.FontSize = 11
					Printer.CurrentX = FldPnt1 + 50
					Printer.CurrentY = CY + 75
					' Continuation pages repeat only the salutation and S/O header row. None of
					' the shipper, routing or totals blocks is reprinted.
					Printer.Print("致:                 公司              先生/小姐                    S/O NO.:" & VB.Trim(Text831.Text))
					'*****************************************************************************
					CY = CY + LINH + 150: PAGEREST = PAGEREST - LINH - 150
					Printer.DrawWidth = 1
					Printer.Line(FldPnt1, CY, FldPnt5, CY)
					Printer.DrawWidth = 4
					Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
					Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
					
					Printer.FontName = "TIMES NEW ROMAN"
					Printer.FontSize = 11
					Printer.CurrentX = FldPnt1 + 600
					Printer.CurrentY = CY + 35
					' The row that caused the break is printed here, on the new page, so no
					' non-blank line is lost.
					Printer.Print(VB.Trim(Me.Controls("Text8" & DR).Text))
					CY = CY + LINH: PAGEREST = PAGEREST - LINH
				End If
			End If
		Next 
		' This closes the box after the last printed row, whether or not the loop printed
		' anything.
		Printer.DrawWidth = 4
		Printer.Line(FldPnt1, CY, FldPnt5, CY)
		CY = CY + LINH: PAGEREST = PAGEREST - LINH
		
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.CurrentX = FldPnt5 - 1000
		Printer.CurrentY = CY + 35
		' The final page number comes from Pag, so it reflects any breaks taken in the loop.
		Printer.Print("PAGE: " & Pag)
		Printer.NewPage()
		
		' EndDoc sends the job after the last NewPage.
		Printer.EndDoc()
		' On success the screen is cleared in the same way as on cancel, and CmdEnd appears
		' smaller and higher with the finished message.
		ControlHide()
		CmdEnd.Visible = True
		CmdEnd.Text = "印好了, 請點一下這裏 !!"
		CmdEnd.Top = ScrRate * 1750
		CmdEnd.Left = ScrRate2 * 1500
		CmdEnd.Height = ScrRate * 500
		CmdEnd.Width = ScrRate2 * 2000
	End Sub
End Class
