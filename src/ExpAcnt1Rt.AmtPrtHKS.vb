' Prints a report grouped by factory code and by PI number on the VB6-compatibility Printer, after
' sizing twelve columns to fit the page width. A first pass over Rs4 measures every column's text
' and lowers FONTSZ until the widths leave spare room, and the column positions are then laid out
' from those widths. The main pass walks Rs5 in CODE order: for each row it loads the matching Rs7
' record into shared fields, then scans Rs4 for that factory and PI, calling ClmTle at the top of
' each page and FldKind with MTIT set first ("1" or "1-0" per record, "2" after a PI's last
' record, "3" when the factory code changes). Page position is shared through CY, CX, PAGEREST and
' Pag, and running sums through SAMT, TAMT and the other T totals, which are cleared after each
' factory break. It ends with a page count, EndDoc, CloseRsConn and a return to EXPALL.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing
Partial Public Class ExpAcnt1Rt
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Uses Rs4, Rs5, g, XFont, LINH and DORS without setting them up, so they must be ready before
	''' this is called.
	''' </summary>
	Public Sub AmtPrtHKS()
		' Hides the controls and repaints the form before the long synchronous print run.
		Call ControlHide()
		Call Me.Refresh()
		FONTSZ = 11
		DifLen = 0
		' Repeats the measuring pass until the columns leave at least 16 units of spare width;
		' DifLen starts at 0 so the first pass always runs.
		Do While DifLen < 16
			FldLen1 = 0
			FldLen2 = 0
			FldLen3 = 0
			FldLen4 = 0
			FldLen5 = 0
			FldLen6 = 0
			FldLen7 = 0
			FldLen8 = 0
			FldLen9 = 0
			FldLen10 = 0
			FldLen11 = 0
			FldLen12 = 0
			FldChr1 = 0
			FldChr5 = 0
			FldChr7 = 0
			FldChr8 = 0
			TAMT = 0
			SAMT = 0
			PIRECNO = 1
			Rs4.MoveFirst()
			Do While Not Rs4.EOF
				' The Text6x boxes only carry each measured width as a string, which CDbl reads
				' back; MeasureString width is scaled by 15, and each FldLen keeps the widest
				' value seen in its column.
				Text61.Text = g.MeasureString("[報號.]" & Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
				If CDbl(Text61.Text) > FldLen1 Then
					FldLen1 = CDbl(Text61.Text)
				End If
				Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
				If CDbl(Text62.Text) > FldLen2 Then
					FldLen2 = CDbl(Text62.Text)
				End If
				Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
				If CDbl(Text63.Text) > FldLen3 Then
					FldLen3 = CDbl(Text63.Text)
				End If
				' Column 4 shows a different number field depending on Text56: "2" OURNBR, "3"
				' PINBR, "4" FCTYNBR, anything else NBR.
				If Trim(Text56.Text) = "2" Then
					Text64.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
				Else If Trim(Text56.Text) = "3" Then
					Text64.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
				Else If Trim(Text56.Text) = "4" Then
					Text64.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
				Else
					Text64.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
				End If
				If CDbl(Text64.Text) > FldLen4 Then
					FldLen4 = CDbl(Text64.Text)
				End If
				Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
				If CDbl(Text65.Text) > FldLen5 Then
					FldLen5 = CDbl(Text65.Text)
				End If
				Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
				If CDbl(Text66.Text) > FldLen6 Then
					FldLen6 = CDbl(Text66.Text)
				End If
				' The "NT$" prefix columns have a fixed text, so their width is the same on every
				' record.
				Text67.Text = g.MeasureString("NT$", XFont).Width * 15
				If CDbl(Text67.Text) > FldLen7 Then
					FldLen7 = CDbl(Text67.Text)
				End If
				Text68.Text = g.MeasureString(Format$(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
				' MQUP holds the unit cost rounded to three decimals, and that rounded value is
				' what is multiplied by PSHQTY below, e.g. CST 12.34567 becomes 12.346.
				MQUP = Format$(Rs4.Fields("CST").Value, "#####0.000")
				If CDbl(Text68.Text) > FldLen8 Then
					FldLen8 = CDbl(Text68.Text)
				End If
				Text69.Text = g.MeasureString("NT$", XFont).Width * 15
				If CDbl(Text69.Text) > FldLen9 Then
					FldLen9 = CDbl(Text69.Text)
				End If
				Text610.Text = g.MeasureString(Format$(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
				If CDbl(Text610.Text) > FldLen10 Then
					FldLen10 = CDbl(Text610.Text)
				End If
				Text611.Text = g.MeasureString("NT$", XFont).Width * 15
				If CDbl(Text611.Text) > FldLen11 Then
					FldLen11 = CDbl(Text611.Text)
				End If
				' SAMT is a running total over all records here, so column 12 is sized for the
				' accumulated amount, not one record's amount.
				SAMT = SAMT + (MQUP * Rs4.Fields("PSHQTY").Value)
				Text612.Text = g.MeasureString(Format$(SAMT, "###,###,##0.0"), XFont).Width * 15
				If CDbl(Text612.Text) > FldLen12 Then
					FldLen12 = CDbl(Text612.Text)
				End If
				Rs4.MoveNext()
			Loop
			TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
			' Spare width is the 10773 printable width less the columns and 20; e.g. TtlWidth 9000
			' gives DifLen 1753.
			DifLen = 10773 - TtlWidth - 20
			If DifLen >= 16 Then
				' The spare width is shared out as 16 equal margins (8 doubled), e.g. Int(1753 /
				' 16) = 109; the layout below uses EaMLen exactly 16 times, so the margins never
				' exceed DifLen.
				EaMLen = Int(DifLen / 8 / 2)
			Else
				' Too little room, so the next pass runs with FONTSZ one smaller.
				FONTSZ = FONTSZ - 1
			End If
		Loop 
		' FldPnt values are the ruled cell edges and FldChr values the text start positions; each
		' edge is the previous text start plus that column's width plus one margin, so FldPnt9 =
		' 400 + TtlWidth + 16 × EaMLen + 17.
		FldPnt1 = 400
		FldChr1 = FldPnt1 + 3 + EaMLen
		FldPnt2 = FldChr1 + FldLen1 + EaMLen
		FldChr2 = FldPnt2 + 2 + EaMLen
		FldPnt3 = FldChr2 + FldLen2 + EaMLen
		FldChr3 = FldPnt3 + 2 + EaMLen
		FldPnt4 = FldChr3 + FldLen3 + EaMLen
		FldChr4 = FldPnt4 + 2 + EaMLen
		FldPnt5 = FldChr4 + FldLen4 + EaMLen
		' Columns 5/6, 7/8, 9/10 and 11/12 share one cell: the "- 2" cancels the usual +2, and the
		' second text of a pair follows the first with only a 2-unit gap and no edge between them.
		FldChr5 = FldPnt5 + 2 + EaMLen - 2
		FldChr6 = FldChr5 + FldLen5 + 2
		FldPnt6 = FldChr6 + FldLen6 + EaMLen
		FldChr7 = FldPnt6 + 2 + EaMLen - 2
		FldChr8 = FldChr7 + FldLen7 + 2
		FldPnt7 = FldChr8 + FldLen8 + EaMLen
		FldChr9 = FldPnt7 + 2 + EaMLen - 2
		FldChr10 = FldChr9 + FldLen9 + 2
		FldPnt8 = FldChr10 + FldLen10 + EaMLen
		FldChr11 = FldPnt8 + 2 + EaMLen - 2
		FldChr12 = FldChr11 + FldLen11 + 2
		FldPnt9 = FldChr12 + FldLen12 + EaMLen
		' PAGEREST counts the height still free on the current page and is compared with multiples
		' of LINH before each block is printed.
		PAGEHIGH = 13800
		PAGEREST = PAGEHIGH
		CX = 400
		CY = 400
		Printer.FontName = "TIMES NEW ROMAN"
		Printer.DrawStyle = 0
		Rect = 1
		Pag = 1
		SAMT = 0
		TAMT = 0
		TTINVA = 0
		TTNETA = 0
		MTTAXA = 0
		TBEPAY = 0
		TINAMT = 0
		TOUAMT = 0
		MoreRec = 1
		MFT = " "
		EXT = " "
		Rs5.Requery()
		Rs5.Index = "CODE"
		Rs5.MoveFirst()
		' OFA tracks the factory whose totals are being accumulated; "ZZZZZZZZ" is stored as the
		' empty code, as MFA is below.
		OFA = Rs5.Fields("CODE").Value
		If OFA = "ZZZZZZZZ" Then
			OFA = ""
		End If
		Do While Not Rs5.EOF
			MFA = Rs5.Fields("CODE").Value
			' "ZZZZZZZZ" marks rows with no factory; MFA becomes empty for the Rs4 search while
			' ACFA keeps the marker for the name choice below.
			If Trim(MFA) = "ZZZZZZZZ" Then
				MFA = ""
				ACFA = "ZZZZZZZZ"
			Else
				ACFA = MFA
			End If
			PKPI = Rs5.Fields("PINUMBER").Value
			PKBT = Rs5.Fields("PKNO").Value
			RCT = 0
			' Rs7 and Conn7 are closed at the end of every pass, so OpenFaAcnt is called before
			' Rs7 is requeried each time.
			Call OpenFaAcnt()
			Rs7.Requery()
			Rs7.Index = "PINUMBER"
			' Positions on the first Rs7 row for this PI; the loop then looks for the row whose
			' PKNO also matches.
			Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
			If Not Rs7.EOF Then
				Do While Not Rs7.EOF
					If (Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI) Then
						If ACFA = "ZZZZZZZZ" Then
							MSNM = "無工廠"
						Else If (Not IsDBNull(Rs7.Fields("SNME").Value) AndAlso Trim(Rs7.Fields("SNME").Value) <> "") Then
							MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value
						Else
							MSNM = Rs7.Fields("CODE").Value
						End If
						' Each missing numeric field counts as 0 and its display string as empty,
						' so the sums below never see a null.
						If (Not IsDBNull(Rs7.Fields("DSCNT").Value)) Then
							MDCNT = Rs7.Fields("DSCNT").Value
						Else
							MDCNT = 0
						End If
						If (Not IsDBNull(Rs7.Fields("PSHAMT").Value)) Then
							NTSHA = Rs7.Fields("PSHAMT").Value
						Else
							NTSHA = 0
						End If
						If (Not IsDBNull(Rs7.Fields("UNTAXAMT").Value)) Then
							NTAXA = Rs7.Fields("UNTAXAMT").Value
							CTAXA = Format$(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0")
						Else
							NTAXA = 0
							CTAXA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("UNPCNT").Value)) Then
							' Fewer decimals as the value grows keeps the text short: 50000 prints
							' as "50000", 2500 as "2500.0", 12.5 as "12.50".
							If Rs7.Fields("UNPCNT").Value > 9999 Then
								CTXPT = Format$(Rs7.Fields("UNPCNT").Value, "#####0")
							Else If (Rs7.Fields("UNPCNT").Value < 10000 And Rs7.Fields("UNPCNT").Value > 999) Then
								CTXPT = Format$(Rs7.Fields("UNPCNT").Value, "###0.0")
							Else
								CTXPT = Format$(Rs7.Fields("UNPCNT").Value, "##0.00")
							End If
						Else
							CTXPT = ""
						End If
						If (Not IsDBNull(Rs7.Fields("UNNETAMT").Value)) Then
							NUNETA = Rs7.Fields("UNNETAMT").Value
						Else
							NUNETA = 0
						End If
						If (Not IsDBNull(Rs7.Fields("UNINVAMT").Value)) Then
							NTINVA = Rs7.Fields("UNINVAMT").Value
						Else
							NTINVA = 0
						End If
						If (Not IsDBNull(Rs7.Fields("ADVREST").Value)) Then
							NAVRS = Rs7.Fields("ADVREST").Value
							CAVRS = Format$(Rs7.Fields("ADVREST").Value, "###,###,##0.0")
						Else
							NAVRS = 0
							CAVRS = ""
						End If
						If (Not IsDBNull(Rs7.Fields("INARMK").Value)) Then
							MINRA = Rs7.Fields("INARMK").Value
						Else
							MINRA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("INBRMK").Value)) Then
							MINRB = Rs7.Fields("INBRMK").Value
						Else
							MINRB = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OTINA").Value)) Then
							MINAA = Rs7.Fields("OTINA").Value
							CINAA = Format$(Rs7.Fields("OTINA").Value, "###,###,##0.0")
						Else
							MINAA = 0
							CINAA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OTINB").Value)) Then
							MINAB = Rs7.Fields("OTINB").Value
							CINAB = Format$(Rs7.Fields("OTINB").Value, "###,###,##0.0")
						Else
							MINAB = 0
							CINAB = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OUTARMK").Value)) Then
							MOURA = Rs7.Fields("OUTARMK").Value
						Else
							MOURA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OUTBRMK").Value)) Then
							MOURB = Rs7.Fields("OUTBRMK").Value
						Else
							MOURB = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OTOUTA").Value)) Then
							MOUAA = Rs7.Fields("OTOUTA").Value
							COUAA = Format$(Rs7.Fields("OTOUTA").Value, "###,###,##0.0")
						Else
							MOUAA = 0
							COUAA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("OTOUTB").Value)) Then
							MOUAB = Rs7.Fields("OTOUTB").Value
							COUAB = Format$(Rs7.Fields("OTOUTB").Value, "###,###,##0.0")
						Else
							MOUAB = 0
							COUAB = ""
						End If
						If (Not IsDBNull(Rs7.Fields("PPAIDAMT").Value)) Then
							NPPAYA = Rs7.Fields("PPAIDAMT").Value
							CPPAYA = Format$(Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0")
						Else
							NPPAYA = 0
							CPPAYA = ""
						End If
						If (Not IsDBNull(Rs7.Fields("NOPAYAMT").Value)) Then
							NTNOPAY = Rs7.Fields("NOPAYAMT").Value
							CTNOPAY = Format$(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0")
						Else
							NTNOPAY = 0
							CTNOPAY = ""
						End If
						' Amount due is the discounted shipped amount rounded to one decimal, plus
						' tax, minus both in amounts, plus both out amounts, minus the prepaid
						' amount; e.g. 1000 at 5% gives 950.0, +47.5 tax, -100 in, +20 out, -200
						' prepaid = 717.5.
						NBEPAY = Format$(CDbl(Format$(NTSHA * (1 - (MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
						' A negative amount due is printed as 0.
						If NBEPAY < 0 Then
							NBEPAY = 0
						End If
						CBEPAY = Format$(NBEPAY, "###,###,##0.0")
						' Moving past the last row forces EOF so the loop stops after the first
						' match.
						Rs7.MoveLast()
						Rs7.MoveNext()
					Else If Rs7.Fields("PINUMBER").Value <> PKPI Then
						MDCNT = 0
						MSNM = MFA
						NTSHA = 0
						NTAXA = 0
						CTAXA = ""
						CTXPT = ""
						NUNETA = 0
						NTINVA = 0
						MINRA = ""
						MINRB = ""
						MINAA = 0
						MINAB = 0
						CINAA = ""
						CINAB = ""
						MOURA = ""
						MOURB = ""
						MOUAA = 0
						MOUAB = 0
						COUAA = ""
						COUAB = ""
						NTNOPAY = 0
						CTNOPAY = ""
						NBEPAY = 0
						CBEPAY = ""
						Rs7.MoveLast()
						Rs7.MoveNext()
					Else
						' Same PI but another PKNO, so the scan moves on.
						Rs7.MoveNext()
					End If
				Loop 
			Else
				' No Rs7 row for this PI: all account values are cleared, with MSNM falling back
				' to the factory code.
				MDCNT = 0
				MSNM = MFA
				NTSHA = 0
				NTAXA = 0
				CTAXA = ""
				CTXPT = ""
				NUNETA = 0
				NTINVA = 0
				MINRA = ""
				MINRB = ""
				MINAA = 0
				MINAB = 0
				CINAA = ""
				CINAB = ""
				MOURA = ""
				MOURB = ""
				MOUAA = 0
				MOUAB = 0
				COUAA = ""
				COUAB = ""
				NTNOPAY = 0
				CTNOPAY = ""
				NBEPAY = 0
				CBEPAY = ""
			End If
			Rs7.Close()
			Conn7.Close()
			CDCNT = Format$(MDCNT, "#0.00")
			MFT = "N"
			Rs4.Requery()
			Rs4.Index = "FCTYPINO"
			' Seeks the first Rs4 row for this factory through the FCTYPINO index, then scans
			' forward for rows of this PI.
			Rs4.Seek(MFA, SeekEnum.adSeekFirstEQ)
			If Not Rs4.EOF Then
				Do While Not Rs4.EOF
					If (Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA) Then
						' Peeks at the next row to decide whether the current one ends the PI
						' group (RCT = 1) and whether the same factory continues with another PI
						' (MFT = "Y"), then steps back.
						Rs4.MoveNext()
						If Not Rs4.EOF Then
							LASTREC = "N"
							If (Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA) Then
								RCT = 0
								MFT = "N"
							Else If Rs4.Fields("FCTY").Value = MFA Then
								RCT = 1
								MFT = "Y"
							Else
								RCT = 1
								MFT = "N"
							End If
							Rs4.MovePrevious()
						Else
							LASTREC = "Y"
							RCT = 1
							Rs4.MovePrevious()
						End If
						' The line amount is rounded to one decimal before it is added to the PI
						' subtotal SAMT.
						NISAM = Format$(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
						ISAMT = Format$(NISAM, "###,###,##0.0")
						SAMT = SAMT + NISAM
						CSAMT = Format$(SAMT, "###,###,##0.0")
						' The discount is taken on the running subtotal, and the net is the
						' subtotal less that discount.
						NSDNTAM = Format$(SAMT * MDCNT / 100, "###,###,##0.0")
						CSDNTAM = Format$(NSDNTAM, "###,###,##0.0")
						NSNETAM = SAMT - NSDNTAM
						CSNETAM = Format$(NSNETAM, "###,###,##0.0")
						' Rect = 1 marks the top of a page, where ClmTle is called once.
						If Rect = 1 Then
							Call ClmTle()
							Rect = Rect + 1
						End If
						If RCT = 1 Then
							' A PI's last line needs five line heights; with less room the page is
							' closed with a heavy rule and ClmTle is called again on a new page.
							If PAGEREST >= (LINH * 5) Then
								If Trim(DORS) = "2" Then
									MTIT = "1"
								Else
									MTIT = "1-0"
								End If
								Call FldKind()
								MoreRec = MoreRec + 1
								Rect = Rect + 1
								Printer.DrawWidth = (3)
								Printer.Line(FldPnt1, CY, FldPnt9, CY)
								MTIT = "2"
								Call FldKind()
							Else
								Printer.DrawWidth = (4)
								Printer.Line(FldPnt1, CY, FldPnt9, CY)
								Printer.NewPage()
								PAGEREST = PAGEHIGH
								CY = 400
								CX = 400
								Pag = Pag + 1
								Rect = 1
								Call ClmTle()
								Rect = Rect + 1
								If Trim(DORS) = "2" Then
									MTIT = "1"
								Else
									MTIT = "1-0"
								End If
								Call FldKind()
								MoreRec = MoreRec + 1
								Rect = Rect + 1
								Printer.DrawWidth = (3)
								Printer.Line(FldPnt1, CY, FldPnt9, CY)
								MTIT = "2"
								Call FldKind()
							End If
							' The finished PI rolls into the factory totals, and its subtotal and
							' in/out amounts are cleared for the next PI.
							TAMT = TAMT + SAMT
							TTINVA = TTINVA + NTINVA
							TTNETA = TTNETA + NUNETA
							MTTAXA = MTTAXA + NTAXA
							TBEPAY = TBEPAY + NBEPAY
							CTAMT = Format$(TAMT, "###,###,##0.0")
							TINAMT = TINAMT + MINAA + MINAB
							TOUAMT = TOUAMT + MOUAA + MOUAB
							MINAA = 0
							MINAB = 0
							MOUAA = 0
							MOUAB = 0
							SAMT = 0
						Else
							' Lines before a PI's last line are passed to FldKind only when DORS
							' is "2"; otherwise only the closing "1-0" line of the PI is printed.
							If PAGEREST >= LINH Then
								If Trim(DORS) = "2" Then
									MTIT = "1"
									Call FldKind()
									MoreRec = MoreRec + 1
								End If
							Else
								Printer.DrawWidth = (4)
								Printer.Line(FldPnt1, CY, FldPnt9, CY)
								Printer.NewPage()
								PAGEREST = PAGEHIGH
								CY = 400
								CX = 400
								Pag = Pag + 1
								Rect = 1
								Call ClmTle()
								Rect = Rect + 1
								If Trim(DORS) = "2" Then
									MTIT = "1"
									Call FldKind()
									MoreRec = MoreRec + 1
								End If
								Rect = Rect + 1
							End If
						End If
						' After the last row, moving past the end forces EOF and ends the scan.
						If LASTREC <> "Y" Then
							Rs4.MoveNext()
						Else
							Rs4.MoveLast()
							Rs4.MoveNext()
						End If
					Else If Rs4.Fields("FCTY").Value = MFA Then
						Rs4.MoveNext()
					Else
						' The scan has reached another factory, so this PI's amounts are dropped
						' and the loop is ended.
						SAMT = 0
						MINAA = 0
						MINAB = 0
						MOUAA = 0
						MOUAB = 0
						MFT = " "
						Rs4.MoveLast()
						Rs4.MoveNext()
					End If
				Loop 
			End If
			Rs5.MoveNext()
			If Not Rs5.EOF Then
				' A new factory code follows, so the finished factory's totals are formatted,
				' printed as MTIT "3" with two line heights of room, and cleared.
				If Rs5.Fields("CODE").Value <> OFA Then
					CTINVA = Format$(TTINVA, "###,###,##0.0")
					CTNETA = Format$(TTNETA, "###,###,##0.0")
					CTXAMT = Format$(MTTAXA, "###,###,##0.0")
					CTBEPAY = Format$(TBEPAY, "###,###,##0.0")
					CINAMT = Format$(TINAMT, "###,###,##0.0")
					COUAMT = Format$(TOUAMT, "###,###,##0.0")
					If PAGEREST >= (LINH * 2) Then
						MTIT = "3"
						Call FldKind()
						Printer.DrawWidth = (4)
						PAGEREST = PAGEREST - LINH
						CY = CY + LINH
						Printer.Line(FldPnt1, CY, FldPnt9, CY)
					Else
						Printer.DrawWidth = (4)
						Printer.Line(FldPnt1, CY, FldPnt9, CY)
						Printer.NewPage()
						PAGEREST = PAGEHIGH
						CY = 400
						CX = 400
						Pag = Pag + 1
						Rect = 1
						Call ClmTle()
						Rect = Rect + 1
						MTIT = "3"
						Call FldKind()
						Printer.DrawWidth = (4)
						PAGEREST = PAGEREST - LINH
						CY = CY + LINH
						Printer.Line(FldPnt1, CY, FldPnt9, CY)
					End If
					TAMT = 0
					TTINVA = 0
					TTNETA = 0
					MTTAXA = 0
					TBEPAY = 0
					TINAMT = 0
					TOUAMT = 0
					OFA = Rs5.Fields("CODE").Value
				Else
				End If
				MFT = " "
			Else
				' At the end of Rs5 it steps back so the current row can be read, prints the last
				' factory's totals, then forces EOF again to end the loop.
				Rs5.MovePrevious()
				CTINVA = Format$(TTINVA, "###,###,##0.0")
				CTNETA = Format$(TTNETA, "###,###,##0.0")
				CTXAMT = Format$(MTTAXA, "###,###,##0.0")
				CTBEPAY = Format$(TBEPAY, "###,###,##0.0")
				CINAMT = Format$(TINAMT, "###,###,##0.0")
				COUAMT = Format$(TOUAMT, "###,###,##0.0")
				If PAGEREST >= (LINH * 2) Then
					MTIT = "3"
					Call FldKind()
				Else
					Printer.DrawWidth = (4)
					Printer.Line(FldPnt1, CY, FldPnt9, CY)
					Printer.NewPage()
					PAGEREST = PAGEHIGH
					CY = 400
					CX = 400
					Pag = Pag + 1
					Rect = 1
					Call ClmTle()
					Rect = Rect + 1
					MTIT = "3"
					Call FldKind()
				End If
				TAMT = 0
				TTINVA = 0
				TTNETA = 0
				MTTAXA = 0
				TBEPAY = 0
				TINAMT = 0
				TOUAMT = 0
				OFA = Rs5.Fields("CODE").Value
				Rs5.MoveLast()
				Rs5.MoveNext()
			End If
		Loop 
		Printer.DrawWidth = (4)
		Printer.FontName = "標楷體"
		Printer.FontSize = 11
		' Right-aligns the page count 150 units inside the right edge, using its measured width.
		Printer.CurrentX = FldPnt9 - 150 - g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15
		Printer.CurrentY = CY
		Printer.Print("共 " & Pag & " 頁  結 束")
		Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
		' EndDoc sends the finished job to the printer.
		Printer.EndDoc()
		Call CloseRsConn()
		MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
		
		Me.Close()
        ' Once this form closes, EXPALL is enabled and shown again.
        EXPALL.Enabled = True
        EXPALL.Show()
	End Sub
End Class
