' Builds a per-line profit analysis worksheet in Excel from the records in Rs1 and saves it under
' C:\EXCEL-PFT, named after PINO. A first pass over Rs1 fills null fields, computes each line's
' profit percentage and amount, and sums the totals. The same pass measures every column's text
' with g, shrinking the font until the thirteen columns A to M fit a fixed width. The measured
' widths become Excel column widths. A second pass then recomputes each line's figures and leaves
' them in shared fields such as OPFT, SAMT, MTIT and RowTrn before calling PftTitleExcel,
' PftClmTleExcel and PftFldKindExcel, adding a page-number row whenever too little page height
' remains. The grand total row, page setup and save follow, and the input controls give way to the
' finish button.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ADODB
Imports System.Math

Partial Public Class ExpPiQtP
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Expects Rs1 to be an open, updatable recordset (it is rewound with MoveFirst before each
	''' pass), Rs100 to support Seek on its DLR index, and g to be a Graphics used only to measure
	''' text; every width below is the MeasureString width times 15.
	''' </summary>
	Sub PiQtPftToExcel()
		Me.top = 0
		Me.left = ScrRate2 * 0
		Me.Height = ScrRate * 7200
		Me.Width = ScrRate2 * 9600
		Labelbar.Text = "調檔中....請稍待 !!!"
		ShowProgressBar()
		' Dir returns an empty string when the folder is absent, so the export folder is created
		' only on first use.
		If Trim(Dir("C:\EXCEL-PFT", FileAttribute.Directory)) = "" Then
			MkDir("C:\EXCEL-PFT")
		End If
		' The extension follows the Excel version: above 10 the workbook is saved as .XLSX,
		' otherwise as .XLS. An existing file of that name is deleted first so the SaveAs at the
		' end writes a fresh file.
		If ExcelVer > 10 Then
			If Trim(Dir("C:\EXCEL-PFT\" & PINO & ".XLSX", FileAttribute.Directory)) <> "" Then
				Kill("C:\EXCEL-PFT\" & PINO & ".XLSX")
			End If
		Else
			If Trim(Dir("C:\EXCEL-PFT\" & PINO & ".XLS", FileAttribute.Directory)) <> "" Then
				Kill("C:\EXCEL-PFT\" & PINO & ".XLS")
			End If
		End If
		Dim q As Double
		' Control names are built by appending q, so q = 3 targets Label13 and Text13; the Label5n
		' and Text5n pair exists only for q from 1 to 5.
		For q = 0 To 30
			Controls("Label1" & q).visible = False
			Controls("Text1" & q).visible = False
			If q > 0 And q <= 5 Then
				Controls("Label5" & q).visible = False
				Controls("Text5" & q).visible = False
			End If
		Next q
		cmddo.visible = False
		' Blank rate, freight and expense boxes count as 0, and a zero MQRAT keeps every line out
		' of the profit formulas. Text that is not numeric makes CDbl throw.
		If Trim(text52.Text) <> "" Then
			MQRAT = CDbl(text52.Text)
		Else
			MQRAT = 0
		End If
		If Trim(text51.Text) <> "" Then
			MFRT = CDbl(text51.Text)
		Else
			MFRT = 0
		End If
		If Trim(text53.Text) <> "" Then
			OTEXPN = CDbl(text53.Text)
		Else
			OTEXPN = 0
		End If
		' Trec is captured once here and used for the progress percentage in the writing pass.
		Trec = Rs1.RecordCount
		FONTSZ = 11
		XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
		DifLen = 0
		' Each pass measures every column at FONTSZ. When the summed widths leave less than 24
		' units of slack against 10773 minus a margin of 30, the font drops one point and the
		' whole recordset is measured again. Because TAMT and OTAMT are reset at the top of each
		' pass, the totals printed at the end come from the final pass only.
		While DifLen < 24
			XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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
			FldLen13 = 0
			FldChr1 = 0
			FldChr5 = 0
			FldChr7 = 0
			FldChr8 = 0
			TAMT = 0
			OTAMT = 0
			PIRECNO = 1
			Rs1.MoveFirst()
			Do until Rs1.EOF
				' With MPUMK empty, every record is renumbered 1, 2, 3 … into ITMREC and saved;
				' otherwise ITMREC is kept. In both branches a null OUP, OPICST or PPINO becomes 0
				' or an empty string so the Format and MeasureString calls below get values. The
				' else branch calls Update only when one of them was null.
				If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
					Rs1.Fields("ITMREC").Value = PIRECNO
					If IsDBNull(Rs1.Fields("OUP").Value) Then
						Rs1.Fields("OUP").Value = 0
					End If
					If IsDBNull(Rs1.Fields("OPICST").Value) Then
						Rs1.Fields("OPICST").Value = 0
					End If
					If IsDBNull(Rs1.Fields("PPINO").Value) Then
						Rs1.Fields("PPINO").Value = ""
					End If
					Rs1.Update()
					PIRECNO = PIRECNO + 1
				Else
					If IsDBNull(Rs1.Fields("OUP").Value) Or IsDBNull(Rs1.Fields("OPICST").Value) Or IsDBNull(Rs1.Fields("PPINO").Value) Then
						If IsDBNull(Rs1.Fields("OUP").Value) Then
							Rs1.Fields("OUP").Value = 0
						End If
						If IsDBNull(Rs1.Fields("OPICST").Value) Then
							Rs1.Fields("OPICST").Value = 0
						End If
						If IsDBNull(Rs1.Fields("PPINO").Value) Then
							Rs1.Fields("PPINO").Value = ""
						End If
						Rs1.Update()
					End If
				End If
				' PICST, QUP and MEA drive the profit formulas. A line is analysed only when cost,
				' quoted price and MQRAT are all nonzero.
				MPIC = Rs1.Fields("PICST").Value
				MQUP = Rs1.Fields("QUP").Value
				MMEA = Rs1.Fields("MEA").Value
				If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
					' OTAMT sums QUP times QTY, with QUP first rounded to the decimals picked by
					' the OptDci buttons: 0, 1, 3, 4 or, by default, 2. For 3 and 4 decimals the
					' line product is rounded again to 2. For example, QUP 1.23456 and QTY 10
					' under OptDci3 give 1.235 × 10 = 12.35.
					If OptDci0.Checked = True Then
						OTAMT = OTAMT + CDbl(Format(Rs1.Fields("QUP").Value, "#########0")) * Rs1.Fields("QTY").Value
					ElseIf OptDci1.Checked = True Then
						OTAMT = OTAMT + CDbl(Format(Rs1.Fields("QUP").Value, "#######0.0")) * Rs1.Fields("QTY").Value
					ElseIf OptDci3.Checked = True Then
						OTAMT = OTAMT + CDbl(Format(CDbl(Format(Rs1.Fields("QUP").Value, "#####0.000")) * Rs1.Fields("QTY").Value, "#######0.00"))
					ElseIf OptDci4.Checked = True Then
						OTAMT = OTAMT + CDbl(Format(CDbl(Format(Rs1.Fields("QUP").Value, "####0.0000")) * Rs1.Fields("QTY").Value, "#######0.00"))
					Else
						OTAMT = OTAMT + CDbl(Format(Rs1.Fields("QUP").Value, "######0.00")) * Rs1.Fields("QTY").Value
					End If
					' The cost currency rate comes from CRUSD when it is nonzero. Otherwise it is
					' the RATE of the first Rs100 row whose DLR key matches CSTDLR, with Requery
					' refreshing Rs100 before each Seek, or 1 when no row matches. A blank CSTDLR
					' means LocUseDolr at rate 1. The formulas convert cost as MPIC × PiQtMfaRate
					' / MQRAT.
					If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
						PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
						If Rs1.Fields("CRUSD").Value <> 0 Then
							PiQtMfaRate = Rs1.Fields("CRUSD").Value
						Else
							Rs100.Requery
							Rs100.Index = "DLR"
							Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), SeekEnum.adSeekFirstEQ)
							If Rs100.EOF = False Then
								PiQtMfaRate = Rs100.Fields("RATE").Value
							Else
								PiQtMfaRate = 1
							End If
						End If
					Else
						PiQtMfaDlr = LocUseDolr
						PiQtMfaRate = 1
					End If
					' PiQtMeaRate is 1 when CFTCBM and FRTCAC are both "2" or both something else,
					' and 0.02857142857142857 when exactly one of them is "2". A blank CFTCBM
					' counts as "1" with rate 1 whatever FRTCAC is. PiQtUseMfrt is MFRT scaled by
					' this rate.
					If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
						PiQtMFaMea = Rs1.Fields("CFTCBM").Value
						If Rs1.Fields("CFTCBM").Value = "2" Then
							If FRTCAC = "2" Then
								PiQtMeaRate = 1
							Else
								PiQtMeaRate = 0.02857142857142857
							End If
						Else
							If FRTCAC = "2" Then
								PiQtMeaRate = 0.02857142857142857
							Else
								PiQtMeaRate = 1
							End If
						End If
					Else
						PiQtMFaMea = "1"
						PiQtMeaRate = 1
					End If
					PiQtUseMfrt = MFRT * PiQtMeaRate
					' MCAC picks the formula. Let P be MQUP less OTEXPN percent, C the converted
					' cost and F = PiQtUseMfrt × MMEA. Type 1 gives (P − C)/C × 100. Type 2
					' subtracts F from P first. Type 3 subtracts F and divides by C + F. Any other
					' type gives (P − C − F)/MQUP × 100. OPFT holds the result as text with two
					' decimals.
					If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
						'********************************************************************************************************
						' 依類別選擇利潤公式 ...

						If MCAC = "1" Then
							'利潤	(ONE) =	成本利潤比 (QUOTATION PRICE-AFTER LESS DISCOUNT - (ONE FREIGHT X MEA))/PI CNF PRI
							OPFT = Format((((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
							' SAMT is OPFT/100 × MQUP × QTY, recomputed from unrounded terms.
							' Example, type 1: MQUP 10, OTEXPN 5, cost 6 at rate 1 and MQRAT 1
							' give P = 9.5 and OPFT = (9.5 − 6)/6 × 100 = 58.33. For QTY 100, SAMT
							' = 0.58333 × 10 × 100 = 583.33.
							SAMT = Format((((((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)) / 100) * MQUP * Rs1.Fields("QTY").Value, "######0.00")
							' TAMT adds the formatted SAMT back as a number, so the total is a sum
							' of two-decimal values.
							TAMT = TAMT + CDbl(SAMT)
							'套用舊式 C61 - (C61 * (D61 / 100)) - (W61 * L61 / W57) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61
							'利潤 =	Х
						ElseIf MCAC = "2" Then
							'利潤	(TWO)=	成本利潤比 (QUOTATION PRICE-AFTER LESS DISCOUNT - (ONE CBM X M3))/ PI CNF PRI
							OPFT = Format((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
							SAMT = Format(((((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)) / 100) * MQUP) * Rs1.Fields("QTY").Value, "######0.00")
							TAMT = TAMT + CDbl(SAMT)
							'套用舊式 C61 - W61 - (C61 * (D61 / 100)) - (W61 * L61 / W57) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61 W61
							'利潤 =	Х
						ElseIf MCAC = "3" Then
							'利潤	(THREE) =	成本利潤比(QUOTATION PRICE-AFTER LESS DISCOUNT -(ONE CBM X M3)-(ONE FREIGHT X MEA))/PI CNF PRI
							OPFT = Format((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))), "#0.00")
							SAMT = Format((((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / 100) * MQUP * Rs1.Fields("QTY").Value, "######0.00")
							TAMT = TAMT + CDbl(SAMT)
							'套用舊式 C61 - W61 - W63 - (C61 * (D61 / 100)) - (W61 * L61 / W62) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61 W61 W63
							'利潤 = Х
						Else
							'利潤	(FOUR)	=成本利潤比(QUOTATION PRICE-AFTER LESS DISCOUNT -( PI FREIGHT + ONE FREIGHT X MEA))/ QUOTATION PRICE-AFTER LESS DISCOUNT
							OPFT = Format(((((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100), "#0.00")
							' Example, default type: P = 9.5, cost 6 and F = 2 × 0.5 = 1 give OPFT
							' = (9.5 − 7)/10 × 100 = 25.00. For QTY 100, SAMT = 250.00.
							SAMT = Format(((((((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100) / 100) * MQUP) * Rs1.Fields("QTY").Value, "######0.00")
							TAMT = TAMT + CDbl(SAMT)
							'套用舊式 C61 - W61 - W63 - (W61 * L61 / W62) - (C61 * (D61 / 100)) amt =(-C61 * (D61 / 100) -W61 * L61/W57 - W59 * M61 )/* C61
							'利潤 = Х
						End If
						'********************************************************************************************************
					Else
						OPFT = ""
						SAMT = ""
						TAMT = TAMT + 0
					End If
				End If
				' When the recordset has more than nine rows the item number is measured with only
				' a trailing period; otherwise two spaces are added as padding.
				If Rs1.RecordCount > 9 Then
					Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15
				Else
					Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".  ", XFont).Width * 15
				End If
				If CDbl(Text61.Text) > FldLen1 Then
					FldLen1 = CDbl(Text61.Text)
				End If
				' Columns B and C hold the item numbers chosen by OptNbr. Options 0 to 3 put one
				' number field in B and set C to zero width, options 4 to 9 put a pair of fields
				' in B and C, and option 10 leaves both at zero. Text62 onward only hold each
				' measured width, which is read back with CDbl.
				If OptNbr10.Checked = True Then
					FldLen2 = 0
					FldLen3 = 0
				End If
				If OptNbr0.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					FldLen3 = 0
				End If
				If OptNbr1.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					FldLen3 = 0
				End If
				If OptNbr2.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					FldLen3 = 0
				End If
				If OptNbr3.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					FldLen3 = 0
				End If
				If OptNbr4.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				If OptNbr5.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				If OptNbr6.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				If OptNbr7.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				If OptNbr8.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				If OptNbr9.Checked = True Then
					Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
					If CDbl(Text62.Text) > FldLen2 Then
						FldLen2 = CDbl(Text62.Text)
					End If
					Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
					If CDbl(Text63.Text) > FldLen3 Then
						FldLen3 = CDbl(Text63.Text)
					End If
				End If
				' Columns D to M take the widest value of QTY, OUP, OPICST, PPINO, QUP, cost with
				' currency, MEA, FCTY, OPFT and SAMT, each passed through the format string shown.
				Text64.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15
				If CDbl(Text64.Text) > FldLen4 Then
					FldLen4 = CDbl(Text64.Text)
				End If
				Text65.Text = g.MeasureString(Format(Rs1.Fields("OUP").Value, "####0.0000"), XFont).Width * 15
				If CDbl(Text65.Text) > FldLen5 Then
					FldLen5 = CDbl(Text65.Text)
				End If
				Text66.Text = g.MeasureString(Format(Rs1.Fields("OPICST").Value, "#####0.000"), XFont).Width * 15
				If CDbl(Text66.Text) > FldLen6 Then
					FldLen6 = CDbl(Text66.Text)
				End If
				If Trim(Rs1.Fields("PPINO").Value) <> "" Then
					Text67.Text = g.MeasureString(Rs1.Fields("PPINO").Value, XFont).Width * 15
				Else
					Text67.Text = g.MeasureString("", XFont).Width * 15
				End If
				' Column G is at least as wide as the heading 報單號碼: whenever a record does not
				' widen it, the heading itself is measured instead.
				If CDbl(Text67.Text) > FldLen7 Then
					FldLen7 = CDbl(Text67.Text)
				Else
					Text67.Text = g.MeasureString("報單號碼", XFont).Width * 15
					If CDbl(Text67.Text) > FldLen7 Then
						FldLen7 = CDbl(Text67.Text)
					End If
				End If
				If OptDci0.Checked = True then
					Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15
				Elseif OptDci1.checked = True then
					Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
				Elseif OptDci3.checked = True then
					Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
				Elseif OptDci4.Checked = True then
					Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
				Else
					Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15
				End If
				If CDbl(Text68.Text) > FldLen8 Then
					FldLen8 = CDbl(Text68.Text)
				End If
				Text69.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#####0.000"), XFont).Width * 15 + g.MeasureString(Format(Rs1.Fields("CSTDLR").Value, "#0.0###"), XFont).Width * 15
				If CDbl(Text69.Text) > FldLen9 Then
					FldLen9 = CDbl(Text69.Text)
				End If
				Text610.Text = g.MeasureString(Format(Rs1.Fields("MEA").Value, "#0.0000"), XFont).Width * 15
				If CDbl(Text610.Text) > FldLen10 Then
					FldLen10 = CDbl(Text610.Text)
				End If
				Text611.Text = g.MeasureString(Rs1.Fields("FCTY").Value, XFont).Width * 15
				If CDbl(Text611.Text) > FldLen11 Then
					FldLen11 = CDbl(Text611.Text)
				End If
				Text612.Text = g.MeasureString(Format(OPFT, "##0.00"), XFont).Width * 15
				If CDbl(Text612.Text) > FldLen12 Then
					FldLen12 = CDbl(Text612.Text)
				End If
				Text613.Text = g.MeasureString(Format(SAMT, "########0.00"), XFont).Width * 15
				If CDbl(Text613.Text) > FldLen13 Then
					FldLen13 = CDbl(Text613.Text)
				End If
				Rs1.MoveNext
			Loop
			' Slack example: a total width of 10000 gives DifLen = 10773 − 10000 − 30 = 743. It is
			' split evenly as 743/13 ≈ 57.15 per column when a pair of number fields is shown, or
			' as 743/12 when column C is unused.
			TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13
			DifLen = (10773 - TtlWidth) - 30
			If DifLen >= 24 Then
				If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
					EaMLen = DifLen / 13
				Else
					EaMLen = DifLen / 12
				End If
			Else
				FONTSZ = FONTSZ - 1
			End If
		End While
		' Each column gets its measured width plus the equal share EaMLen, divided by 129.17118 to
		' give the value assigned to ColumnWidth. Column C stays 0 unless a pair option is chosen.
		FldChr1 = (FldLen1 + EaMLen) / 129.17118
		FldChr2 = (FldLen2 + EaMLen) / 129.17118
		If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
			FldChr3 = (FldLen3 + EaMLen) / 129.17118
		Else
			FldChr3 = 0
		End If
		FldChr4 = (FldLen4 + EaMLen) / 129.17118
		FldChr5 = (FldLen5 + EaMLen) / 129.17118
		FldChr6 = (FldLen6 + EaMLen) / 129.17118
		FldChr7 = (FldLen7 + EaMLen) / 129.17118
		FldChr8 = (FldLen8 + EaMLen) / 129.17118
		FLdChr9 = (FldLen9 + EaMLen) / 129.17118
		FldChr10 = (FldLen10 + EaMLen) / 129.17118
		FldChr11 = (FldLen11 + EaMLen) / 129.17118
		FldChr12 = (FldLen12 + EaMLen) / 129.17118
		FldChr13 = (FldLen13 + EaMLen) / 129.17118
		' PAGEHIGH is the height budget each page starts with through PAGEREST, and it depends on
		' Version and the paper option.
		If Version = "CN" then
			If OptPaper0.Checked = True then
				PAGEHIGH = 734.855
			Else
				PAGEHIGH = 669
			End If
		Else
			If OptPaper0.Checked = True then
				PAGEHIGH = 805
			Else
				PAGEHIGH = 734.855
			End If
		End If
		LINH = LINH
		PAGEREST = PAGEHIGH
		SignHeight = 0.00
		' A new Excel instance and workbook are created. All output goes to the first worksheet,
		' with gridlines turned off in the active window.
		oXL = New Excel.Application
		oBook = oXL.Workbooks.Add
		oSheet = oBook.Worksheets(1)
		oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
		oSheet.Range("A1").ColumnWidth = FldChr1
		oSheet.Range("B1").ColumnWidth = FldChr2
		oSheet.Range("C1").ColumnWidth = FldChr3
		oSheet.Range("D1").ColumnWidth = FldChr4
		oSheet.Range("E1").ColumnWidth = FldChr5
		oSheet.Range("F1").ColumnWidth = FldChr6
		oSheet.Range("G1").ColumnWidth = FldChr7
		oSheet.Range("H1").ColumnWidth = FldChr8
		oSheet.Range("I1").ColumnWidth = FLdChr9
		oSheet.Range("J1").ColumnWidth = FldChr10
		oSheet.Range("K1").ColumnWidth = FldChr11
		oSheet.Range("L1").ColumnWidth = FldChr12
		oSheet.Range("M1").ColumnWidth = FldChr13
		RowTrn = 0 '第幾行 in Excel
		Rect = 1
		Pag = 1
		Rs1.MoveFirst
		NowRec = 1 '第幾筆資料 in Rs1 recordset
		Do while not Rs1.EOF
			' Progress is NowRec out of Trec; for example, record 50 of 200 shows 25%.
			ProgressBar1.Value = (NowRec / Trec) * 100
			Labelbar.Text = "步驟 (1) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
			TtlLin = 1
			BndLin = 0
			MPIC = Rs1.Fields("PICST").Value
			MQUP = Rs1.Fields("QUP").Value
			MMEA = Rs1.Fields("MEA").Value
			' The profit figures are recomputed per record with the same rules as the measuring
			' pass and left in OPFT and SAMT before PftFldKindExcel runs. TAMT is not added to in
			' this pass.
			If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
				If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
					PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
					If Rs1.Fields("CRUSD").Value <> 0 Then
						PiQtMfaRate = Rs1.Fields("CRUSD").Value
					Else
						Rs100.Requery
						Rs100.Index = "DLR"
						Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), SeekEnum.adSeekFirstEQ)
						If Rs100.EOF = False Then
							PiQtMfaRate = Rs100.Fields("RATE").Value
						Else
							PiQtMfaRate = 1
						End If
					End If
				Else
					PiQtMfaDlr = LocUseDolr
					PiQtMfaRate = 1
				End If
				If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
					PiQtMFaMea = Rs1.Fields("CFTCBM").Value
					If Rs1.Fields("CFTCBM").Value = "2" Then
						If FRTCAC = "2" Then
							PiQtMeaRate = 1
						Else
							PiQtMeaRate = 0.02857142857142857
						End If
					Else
						If FRTCAC = "2" Then
							PiQtMeaRate = 0.02857142857142857
						Else
							PiQtMeaRate = 1
						End If
					End If
				Else
					PiQtMFaMea = "1"
					PiQtMeaRate = 1
				End If
				PiQtUseMfrt = MFRT * PiQtMeaRate
				'********************************************************************************************************
				' 依類別選擇利潤公式 ...

				If MCAC = "1" Then
					'利潤	(ONE) =	成本利潤比 (QUOTATION PRICE-AFTER LESS DISCOUNT - (ONE FREIGHT X MEA))/PI CNF PRI
					OPFT = Format((((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
					SAMT = Format((((((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)) / 100) * (MQUP) * Rs1.Fields("QTY").Value, "######0.00")
					'套用舊式 C61 - (C61 * (D61 / 100)) - (W61 * L61 / W57) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61
					'利潤 =	Х
				ElseIf MCAC = "2" Then
					'利潤	(TWO)=	成本利潤比 (QUOTATION PRICE-AFTER LESS DISCOUNT - (ONE CBM X M3))/ PI CNF PRI
					OPFT = Format((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
					SAMT = Format(((((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)) / 100) * MQUP) * Rs1.Fields("QTY").Value, "######0.00")
					'套用舊式 C61 - W61 - (C61 * (D61 / 100)) - (W61 * L61 / W57) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61 W61
					'利潤 =	Х
				ElseIf MCAC = "3" Then
					'利潤	(THREE) =	成本利潤比(QUOTATION PRICE-AFTER LESS DISCOUNT -(ONE CBM X M3)-(ONE FREIGHT X MEA))/PI CNF PRI
					OPFT = Format((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA)), "#0.00")
					SAMT = Format((((((MQUP - (MQUP * OTEXPN / 100) - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / 100) * (MQUP) * Rs1.Fields("QTY").Value, "######0.00")
					'套用舊式 C61 - W61 - W63 - (C61 * (D61 / 100)) - (W61 * L61 / W62) amt = (-C61 * (D61 / 100) -W61 * L61/W57 )/* C61 W61 W63
					'利潤 = Х
				Else
					'利潤	(FOUR)	=成本利潤比(QUOTATION PRICE-AFTER LESS DISCOUNT -( PI FREIGHT + ONE FREIGHT X MEA))/ QUOTATION PRICE-AFTER LESS DISCOUNT
					OPFT = Format((((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / (MQUP)) * 100, "#0.00")
					SAMT = Format(((((((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / (MQUP)) * 100) / 100) * (MQUP)) * Rs1.Fields("QTY").Value, "######0.00")
					'套用舊式 C61 - W61 - W63 - (W61 * L61 / W62) - (C61 * (D61 / 100)) amt =(-C61 * (D61 / 100) -W61 * L61/W57 - W59 * M61 )/* C61
					'利潤 = Х
				End If
				'********************************************************************************************************
			Else
				OPFT = ""
				SAMT = ""
				TAMT = TAMT + 0
			End If
			' While Rect is 1, each record starts with PftTitleExcel, using MTIT "0" on page 1 and
			' "1" on later pages. PftClmTleExcel follows, and then the record itself through
			' PftFldKindExcel.
			If Rect = 1 Then            ' 共用的表頭
				If Pag = 1 Then
					MTIT = "0"
					PftTitleExcel()
				Else
					MTIT = "1"
					PftTitleExcel()
				End If
				PftClmTleExcel()
				MTIT = "1"
				q = 1
				xxi = q
				PftFldKindExcel()
				Rs1.MoveNext()
				NowRec = NowRec + 1
			Else
				q = 1
				xxi = q
				' A record stays on the current page while PAGEREST is at least one line height
				' LINH. Otherwise a footer row merged across A:M is written with height LINH +
				' PAGEREST, taking up the rest of the page. Pag then advances, PAGEREST resets to
				' PAGEHIGH, and the title and column headers are written before the record.
				If PAGEREST >= LINH Then
					MTIT = "1"
					PftFldKindExcel()
				Else
					' A negative remainder is clamped to zero so the footer row is never shorter
					' than LINH.
					If PAGEREST < 0 Then
						PAGEREST = 0
					End If
					RowTrn = RowTrn + 1
					Range1 = "A" & RowTrn : Range2 = "M" & RowTrn      'LineTotal
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = 10
					oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
					oXL.Range(Range1).RowHeight = LINH + PAGEREST
					oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
					Pag = Pag + 1
					PAGEREST = PAGEHIGH
					MTIT = "1"
					PftTitleExcel()
					' PAGTRN is set to "Y" before the column headers of a continued page are
					' written.
					PAGTRN = "Y"
					PftClmTleExcel()
					MTIT = "1"
					PftFldKindExcel()
				End If
				Rs1.MoveNext()
				NowRec = NowRec + 1
			End If
		Loop
		' This is the grand total row. If no line passed the rate check, OTAMT is 0 and the
		' percentage shows as 0.
		RowTrn = RowTrn + 1
		Range1 = "A" & RowTrn : Range2 = "M" & RowTrn      'LineTotal
		oXL.Range(Range1, Range2).Merge()
		oXL.Range(Range1).HorizontalAlignment = 2
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = 12
		oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
		oXL.Range(Range1).RowHeight = 30.5702
		' Example: OTAMT 1000 and TAMT 583.33 print 58.333%; the percentage is rounded to 4
		' decimals.
		oXL.Range(Range1).Value = "P/I 可分析總額: " & OTAMT & "------可分析利潤: " & TAMT & " -----" & If(OTAMT <> 0, Math.Round(((TAMT / OTAMT) * 100), 4), 0) & "%"

		Me.Text = "EXCEL 現正與印表機溝通 !!   "
		' Page setup is applied before saving so it is stored in the file. Margins are given in
		' points.
		oSheet.PageSetup.PaperSize = 9      '=9 A4
		oSheet.DisplayPageBreaks = True
		oSheet.PageSetup.LeftMargin = 40    ' 左邊 12-16mm
		oSheet.PageSetup.RightMargin = 1    ' 右邊
		oSheet.PageSetup.TopMargin = 28.8   ' 上邊
		oSheet.PageSetup.BottomMargin = 23.2   ' 下邊
		' This is the same version test as at the start, so the file deleted there and the one
		' saved here have the same extension.
		If ExcelVer > 10 Then
			oBook.SaveAs("C:\EXCEL-PFT\" & PINO & ".XLSX")
		Else
			oBook.SaveAs("C:\EXCEL-PFT\" & PINO & ".XLS")
		End If
		' Closing the book and quitting Excel ends the automation instance, and oXL is cleared
		' afterwards.
		oBook.Close()
		oXL.Quit()
		oXL = Nothing
		' The finish button takes the place of the hidden inputs and tells the user where the
		' analysis was saved.
		CmdEnd.Visible = True
		CmdEnd.Text = "處理好了, 請點一下這裏 !! 利潤分析表已被儲存到 C:\EXCEL-PFT 的資料夾中了 !!!"
		CmdEnd.top = ScrRate * 3750
		CmdEnd.left = ScrRate2 * 500
		CmdEnd.Height = ScrRate * 900
		CmdEnd.Width = ScrRate2 * 8600
	End Sub
End Class
