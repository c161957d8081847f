' Sizes the columns of a printed sheet so they fit a fixed width budget. ExcelPkFldLenHks walks
' every line item in Rs1, measures each printable value with g.MeasureString in a Times New Roman
' font, and keeps the widest value per column in FldLen1 to FldLen21. The summed widths are
' compared with a budget of 12300 units. The spare is then split into a per-column share in
' EaMLen, or the font shrinks by half a point and the whole pass repeats. Along the way it fills
' FANM from the Rs13 code table, replaces null fields and totals line amounts in TAMT, then closes
' Rs13 and its connection.
Partial Public Class ExpPkInvP
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Results are left in shared fields rather than returned: FldLen1 to FldLen21 hold the widths
	''' from the last measuring pass, EaMLen holds the spare share per column, FONTSZ and XFont hold
	''' the font that fit, TAMT holds the summed line amounts, and TOOLONG is set to "Y" when no
	''' font of 8 points or more fits.
	''' </summary>
	Public Sub ExcelPkFldLenHks()
		OpenFalist()
		' Starting size; each failed pass lowers it by 0.5, so the sizes tried are 11, 10.5, 10
		' and so on.
		FONTSZ = 11
		' Zero forces at least one measuring pass, since the loop runs while DifLen is below 25.
		DifLen = 0
		' Each pass measures every line item at the current FONTSZ. The loop ends once the spare
		' units give each column a share of at least 1, or when the font would drop below 8.
		While DifLen < 25
			' A new font is built each pass so the measurements follow the latest FONTSZ.
			XFont = New Font("TIMES NEW ROMAN", FONTSZ)
			' Every width restarts at zero on each pass, so maxima measured at a larger font do
			' not carry into the retry.
			FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0
			FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0
			FldLen11 = 0 : FldLen12 = 0 : FldLen13 = 0 : FldLen14 = 0 : FldLen15 = 0
			FldLen16 = 0 : FldLen17 = 0 : FldLen18 = 0 : FldLen19 = 0 : FldLen20 = 0
			FldLen21 = 0 : FldLen22 = 0 : FldLen23 = 0 : FldLen24 = 0 : FldLen25 = 0
			' Widths are padded by 2 percent; with a measured width of 40, a value counts as 40 *
			' 15 * 1.02 = 612 units.
			LENPCNT = 1.02
			' Requery and MoveFirst rewind Rs1 so each pass measures every item in ITMREC order;
			' TAMT restarts at 0 so a retry does not add the amounts twice.
			TAMT = 0 : PIRECNO = 1 : Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveFirst()
			While Not Rs1.EOF
				' *** 如果非空白則由SNME來抓取FCTY的名稱          
				If Trim(Rs1.Fields("FCTY").Value) <> "" Then
					' The lookup table is reset to its CODE index for every item, because Seek
					' matches FCTY against that index.
					Rs13.Requery() : Rs13.Index = "CODE"
					' *** SEEK每一筆的值，找到SNME來放在FANM
					Rs13.Seek(New Object() {Rs1.Fields("FCTY").Value}, 1)
					' *** 如果不在表內，以空白放入
					If Rs13.EOF <> True Then
						' A found code with a blank SNME falls back to the code itself, like a
						' code that is not found, so FANM is never left blank when FCTY is filled.
						If Trim(Rs13.Fields("SNME").Value) <> "" Then
							Rs1.Fields("FANM").Value = Rs13.Fields("SNME").Value
							Rs1.Update()
						Else
							Rs1.Fields("FANM").Value = Rs1.Fields("FCTY").Value
							Rs1.Update()
						End If
					Else
						Rs1.Fields("FANM").Value = Rs1.Fields("FCTY").Value
						Rs1.Update()
					End If
				End If
				' *** 將每筆沒有資料的欄位，塞入"空白"字串或"0"    
				For n As Integer = 0 To Rs1.Fields.Count - 1
					' Nulls are replaced before measuring because the MeasureString and Format
					' calls below receive field values directly; fields of type 202 get an empty
					' string and every other type gets 0.
					If IsDBNull(Rs1.Fields(n).Value) Then
						If Rs1.Fields(n).Type = 202 Then
							Rs1.Fields(n).Value = ""
						Else
							Rs1.Fields(n).Value = 0
						End If
					End If
				Next
				' OptOmk2 swaps the sources of the first two columns: PKTL goes first and PK1
				' second when checked, and the reverse otherwise; columns 4 and 5 swap PKTL and
				' PK2 the same way below.
				If OptOmk2.Checked Then
					' Each width goes through a text box and back through CDbl, and the column
					' keeps only the largest value seen across all items.
					Text61.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
					Text62.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
				Else
					Text61.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
					Text62.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
				End If
				If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
				If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
				Text63.Text = g.MeasureString(Rs1.Fields("S2").Value, XFont).Width * 15 * LENPCNT
				If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
				If OptOmk2.Checked Then
					Text64.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
					Text65.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
				Else
					Text64.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
					Text65.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
				End If
				If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
				If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
				' Column 6 never gets a width.
				FldLen6 = 0
				' 箱明細
				If OptNbr20.Checked Then
					' With OptNbr20 both number columns stay empty and are reset on every item.
					FldLen7 = 0
					FldLen8 = 0
				End If
				' OptNbr0 to OptNbr5 each measure one number field into column 7 and keep column 8
				' at zero; OptNbr6 to OptNbr19 below each fill both columns from a pair of fields.
				If OptNbr0.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr1.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr2.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr3.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr4.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr5.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					FldLen8 = 0
				End If
				If OptNbr6.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr7.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr8.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr9.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr10.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr11.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr12.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr13.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr14.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr15.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr16.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr17.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr18.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				If OptNbr19.Checked Then
					Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
					Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
				End If
				' Column 9 takes the widest of ten description lines; the field prefix follows
				' OptDes0, OptDes1 or OptDes2, or plain DES otherwise, and Format of fn gives
				' names such as DESP1 through DESP10.
				For fn As Integer = 1 To 10
					If OptDes0.Checked = True Then
						DESVAR1 = "DESP" & Format(CInt(fn), "##")
					Else
						If OptDes1.Checked = True Then
							DESVAR1 = "DESE" & Format(CInt(fn), "##")
						Else
							If OptDes2.Checked = True Then
								DESVAR1 = "DESC" & Format(CInt(fn), "##")
							Else
								DESVAR1 = "DES" & Format(CInt(fn), "##")
							End If
						End If
					End If
					' Only the first 22 characters of each line are measured, so a longer
					' description never widens the column beyond that.
					If Not IsDBNull(Mid(Rs1.Fields(DESVAR1).Value, 1, 22)) = True Then
						Text69.Text = g.MeasureString(Mid(Rs1.Fields(DESVAR1).Value, 1, 22), XFont).Width * 15 * LENPCNT
					Else
						Text69.Text = 0
					End If
					If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
				Next fn
				BndLin = 0
				Text610.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
				If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
				Text611.Text = g.MeasureString(Rs1.Fields("Q").Value, XFont).Width * 15 * LENPCNT
				If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
				' The unit column reads CUNIT under OptDes2 and UNIT otherwise, matching the
				' OptDes2 choice used for descriptions.
				If OptDes2.Checked = True Then
					Text612.Text = g.MeasureString(Rs1.Fields("CUNIT").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
				Else
					Text612.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
				End If
				' Columns 13 to 21 are measured only when PRTFORM is not ADVFA; with ADVFA they
				' stay 0 and TAMT is not accumulated. Columns 13, 15 and 17 measure A1, the same
				' field as column 10.
				If PRTFORM <> "ADVFA" Then
					Text613.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text613.Text) > FldLen13 Then FldLen13 = CDbl(Text613.Text)
					' Weights and TMEA are measured as formatted text, so a TNW of 3.5 counts as
					' the width of 3.50.
					Text614.Text = g.MeasureString(Format(Rs1.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
					If CDbl(Text614.Text) > FldLen14 Then FldLen14 = CDbl(Text614.Text)
					Text615.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text615.Text) > FldLen15 Then FldLen15 = CDbl(Text615.Text)
					Text616.Text = g.MeasureString(Format(Rs1.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
					If CDbl(Text616.Text) > FldLen16 Then FldLen16 = CDbl(Text616.Text)
					Text617.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text617.Text) > FldLen17 Then FldLen17 = CDbl(Text617.Text)
					Text618.Text = g.MeasureString(Format(Rs1.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT
					If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
					' The unit price source follows the same OptDes choice as the descriptions,
					' with QUP used for OptDes0 and for no choice.
					If OptDes0.Checked = True Then
						MQUP = Rs1.Fields("QUP").Value
					Else
						If OptDes1.Checked = True Then
							MQUP = Rs1.Fields("UPINV").Value
						Else
							If OptDes2.Checked = True Then
								MQUP = Rs1.Fields("UPCBC").Value
							Else
								MQUP = Rs1.Fields("QUP").Value
							End If
						End If
					End If
					' MDCI sets the price decimals: "1", "3" or "4", with two for any other value.
					' The amount uses the rounded text, so with MDCI "1" a price of 12.345 becomes
					' 12.3 and a Q of 10 gives SAMT 123. The fixed 200 adds room to the price
					' column beyond its text.
					If MDCI = "1" Then
						Text619.Text = g.MeasureString(Format(MQUP, "#####0.0"), XFont).Width * 15 * LENPCNT + 200
						SAMT = CDbl(Format(MQUP, "#####0.0")) * Rs1.Fields("Q").Value
					Else
						If MDCI = "3" Then
							Text619.Text = g.MeasureString(Format(MQUP, "#####0.000"), XFont).Width * 15 * LENPCNT + 200
							SAMT = CDbl(Format(MQUP, "#####0.000")) * Rs1.Fields("Q").Value
						Else
							If MDCI = "4" Then
								Text619.Text = g.MeasureString(Format(MQUP, "#####0.0000"), XFont).Width * 15 * LENPCNT + 200
								SAMT = CDbl(Format(MQUP, "#####0.0000")) * Rs1.Fields("Q").Value
							Else
								Text619.Text = g.MeasureString(Format(MQUP, "#####0.00"), XFont).Width * 15 * LENPCNT + 200
								SAMT = CDbl(Format(MQUP, "#####0.00")) * Rs1.Fields("Q").Value
							End If
						End If
					End If
					If CDbl(Text619.Text) > FldLen19 Then FldLen19 = CDbl(Text619.Text)
					TAMT = TAMT + SAMT
					' The amount column gets 250 extra units beyond its two-decimal text.
					Text620.Text = g.MeasureString(Format(SAMT, "######0.00"), XFont).Width * 15 * LENPCNT + 250
					If CDbl(Text620.Text) > FldLen20 Then FldLen20 = CDbl(Text620.Text)
					' Column 21 uses FANM as filled from the Rs13 lookup above.
					Text621.Text = g.MeasureString(Rs1.Fields("FANM").Value, XFont).Width * 15 * LENPCNT
					If CDbl(Text621.Text) > FldLen21 Then FldLen21 = CDbl(Text621.Text)
				End If
				Rs1.MoveNext()
			End While
			' Two fixed gaps of 10 are added after columns 1 and 4; widths beyond column 21 are
			' not counted.
			TtlWidth = FldLen1 + 10 + FldLen2 + FldLen3 + FldLen4 + _
			 10 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + _
			 FldLen10 + FldLen11 + FldLen12 + FldLen13 + FldLen14 + _
			 FldLen15 + FldLen16 + FldLen17 + FldLen18 + FldLen19 + _
			 FldLen20 + FldLen21
			' The budget is 12300 units less 24; for example, a total of 11000 leaves DifLen 1276.
			DifLen = 12300 - TtlWidth - 24
			' *** 分配欄位寬度                  
			If DifLen >= 10 Then
				' The spare is shared over 20 columns when none of OptNbr20 or OptNbr0 to OptNbr5
				' is checked, and over 19 otherwise. Int truncates, so DifLen 1276 gives 63 each
				' over 20 and 67 over 19.
				If PRTFORM <> "ADVFA" Then
					If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
						EaMLen = Int(DifLen / 20)
					Else
						EaMLen = Int(DifLen / 19)
					End If
					' A share under 1, such as DifLen 15 over 20 columns, counts as no fit and
					' triggers a retry half a point smaller.
					If EaMLen < 1 Then
						FONTSZ = FONTSZ - 0.5
					Else
						EaMLen = EaMLen
						Exit While
					End If
				Else
					' With ADVFA the spare is shared over 7 or 6 columns under the same option
					' test, since columns 13 to 21 are zero.
					If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
						EaMLen = Int(DifLen / 7)
					Else
						EaMLen = Int(DifLen / 6)
					End If
					If EaMLen < 1 Then
						FONTSZ = FONTSZ - 0.5
					Else
						EaMLen = EaMLen
						Exit While
					End If
				End If
			Else
				' With under 10 spare units the font shrinks; dropping below 8 stops with a
				' message saying the columns are too many or too long to print.
				FONTSZ = FONTSZ - 0.5
				If FONTSZ < 8 Then
					MsgBox("欄位太多或太長了 !! 無法印表 !!!")
					' TOOLONG tells the check below, and any caller, that no size fit.
					TOOLONG = "Y"
					Exit While
				End If
			End If
		End While
		' Rs13 and Conn13 are closed here and RsOp13 is set to "N", so any later Seek on them
		' needs them reopened first.
		Rs13.Close()
		Conn13.Close()
		RsOp13 = "N"
		' Both a failed fit and AUTOOPEN "X" close the remaining recordsets with CloseRsConn
		' before handing control to CallPiRcReturnToPkstm.
		If TOOLONG = "Y" Then CloseRsConn() : CallPiRcReturnToPkstm()
		If AUTOOPEN = "X" Then
			CloseRsConn()
			CallPiRcReturnToPkstm()
		End If
	End Sub

End Class
