' Prints one item of a printed list as table rows on the Printer object, drawing the vertical
' column rules and filling ten text columns (FLD1 to FLD10) from the current record of Rs1. When
' MTIT is "1" a single call prints every row of the item, looping xxi from 1 to TtlLin. When MTIT
' is "2" a call prints only the row whose index the caller has already put in xxi. In both modes
' the first row holds the item number, reference numbers and first description line, and the
' middle rows hold further description lines. The last BndLin rows hold brand, model and year
' text, and quantity, unit, cost and pack figures land on a single chosen row. The shared fields
' CY, LINH, PAGEREST, Rect and PAGTRN carry layout state from one call to the next.
Option Strict Off
Option Explicit On
Partial Public Class ExpPiQtPrt
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Works in two stages for each row: it first decides the ten strings from the row index,
	''' TtlLin, BndLin and the option buttons, then prints each one at its column position. Fields
	''' not assigned for a row keep the values they held from the previous row or call, so the order
	''' of the branches matters.
	''' </summary>
	Public Sub EnqFldKind()
		' Mode 1 prints the whole item in one call.
		If MTIT = "1" Then
			' CY is moved down by the LINH left over from the previous call before LINH is reset,
			' so the gap above this item is the height of the previous row.
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY + LINH
			CY = Printer.CurrentY
			' Every row of this item is a fixed 300 units tall. The vertical rules and the advance
			' of CY both rely on this height.
			LINH = 300
			' Font name, size and weight are set only in mode 1. Mode 2 uses whatever font is
			' already selected.
			Printer.FontName = "TIMES NEW ROMAN"
			Printer.FontSize = FONTSZ
			Printer.FontBold = False
			
			' Each iteration draws and prints one row, then moves CY down by LINH, so the rule
			' segments drawn for each row join into continuous columns.
			For xxi = 1 To TtlLin
				' The outer borders at FldPnt1 and FldPnt8 are drawn four units wide. DrawWidth is
				' set again on every pass because it is dropped to 1 for the inner rules below.
				Printer.DrawWidth = 4
				Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
				Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
				Printer.DrawWidth = 1
				' The inner separators FldPnt2 to FldPnt7 are one unit wide and span only this
				' row, from CY to CY + LINH.
				Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
				Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
				Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
				Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
				Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
				Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
				' Only the first row carries the item number, the reference numbers and the first
				' description line.
				If xxi = 1 Then
					' With OptIndex1 checked, CSREC is printed as stored and later left-aligned.
					' Otherwise ITMREC is formatted with "####" and later right-aligned in its
					' column.
					If OptIndex1.Checked = True Then
						FLD1 = Rs1.Fields("CSREC").Value & "."
					Else
						FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
					End If
					
					' OptNbr1 to OptNbr10 choose which reference numbers fill the FLD2 and FLD3
					' columns. OptNbr10 leaves both blank. OptNbr4 to OptNbr9 print a pair of
					' numbers, and the rest print one.
					If OptNbr10.Checked = True Then
						FLD2 = ""
						FLD3 = ""
					Else
						If OptNbr1.Checked = True Then
							FLD2 = Rs1.Fields("NBR").Value
							FLD3 = ""
						Else
							If OptNbr2.Checked = True Then
								FLD2 = Rs1.Fields("OURNBR").Value
								FLD3 = ""
							Else
								If OptNbr3.Checked = True Then
									FLD2 = Rs1.Fields("FCTYNBR").Value
									FLD3 = ""
								Else
									If OptNbr4.Checked = True Then
										FLD2 = Rs1.Fields("PINBR").Value
										FLD3 = Rs1.Fields("NBR").Value
									Else
										If OptNbr5.Checked = True Then
											FLD2 = Rs1.Fields("PINBR").Value
											FLD3 = Rs1.Fields("OURNBR").Value
										Else
											If OptNbr6.Checked = True Then
												FLD2 = Rs1.Fields("PINBR").Value
												FLD3 = Rs1.Fields("FCTYNBR").Value
											Else
												If OptNbr7.Checked = True Then
													FLD2 = Rs1.Fields("NBR").Value
													FLD3 = Rs1.Fields("OURNBR").Value
												Else
													If OptNbr8.Checked = True Then
														FLD2 = Rs1.Fields("NBR").Value
														FLD3 = Rs1.Fields("FCTYNBR").Value
													Else
														If OptNbr9.Checked = True Then
															FLD2 = Rs1.Fields("OURNBR").Value
															FLD3 = Rs1.Fields("FCTYNBR").Value
														Else
															' When none of the tested buttons is checked, PINBR
															' is printed alone.
															FLD2 = Rs1.Fields("PINBR").Value
															FLD3 = ""
														End If
													End If
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					End If
					
					' OptWord1 picks the DES description columns. Otherwise the DESP columns are
					' used, and the later rows follow the same choice.
					If OptWord1.Checked = True Then
						FLD4 = Trim(Rs1.Fields("DES1").Value)
					Else
						FLD4 = Trim(Rs1.Fields("DESP1").Value)
					End If
					
					' A one-row item has nowhere else to show its figures, so quantity, unit, cost
					' and pack go on this first row.
					If TtlLin <= 1 Then
						If OptPSRec2.Checked = True Then
							FLD5 = ""
						Else
							' OptPSRec2 hides the quantity. Otherwise QTY is printed with no
							' decimals.
							FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
						End If
						FLD6 = Rs1.Fields("UNIT").Value
						FLD7 = ""
						' When CSTPON is "B" the cost column is blank. Otherwise a zero cost is
						' also printed blank.
						If CSTPON = "B" Then
							FLD8 = ""
						Else
							' CaseType "ST" takes the cost from PICST. Any other case type takes
							' it from CST.
							If CaseType = "ST" Then
								If Rs1.Fields("PICST").Value <> 0 Then
									' The OptDci buttons set the number of decimals. For a cost of
									' 12.34, OptDci0 gives "12", OptDci1 gives "12.3", OptDci3
									' gives "12.340" and OptDci4 gives "12.3400".
									If OptDci0.Checked = True Then
										FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
									Else
										If OptDci1.Checked = True Then
											FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
										Else
											If OptDci3.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
											Else
												If OptDci4.Checked = True Then
													FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
												Else
													' With no OptDci button tested as checked, the cost
													' gets two decimals, so 12.34 prints as "12.34".
													FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
												End If
											End If
										End If
									End If
								Else
									FLD8 = ""
								End If
							Else
								If Rs1.Fields("CST").Value <> 0 Then
									If OptDci0.Checked = True Then
										FLD8 = Format(Rs1.Fields("CST").Value, "##########")
									Else
										If OptDci1.Checked = True Then
											FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
										Else
											If OptDci3.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
											Else
												If OptDci4.Checked = True Then
													FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
												Else
													FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
												End If
											End If
										End If
									End If
								Else
									FLD8 = ""
								End If
							End If
						End If
						FLD9 = ""
						' Pack text is printed only when QNTY and PACK are both non-zero. For
						' example, QNTY 24 and PACK 1.5 give "24/1.500".
						If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
							FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
						Else
							FLD10 = ""
						End If
					Else
						' In a multi-row item the figures wait for a later row, so this row blanks
						' them. FLD7 and FLD9 hold six spaces rather than an empty string.
						FLD5 = ""
						FLD6 = ""
						FLD7 = Space(6)
						FLD8 = ""
						FLD9 = Space(6)
						FLD10 = ""
						
					End If
				End If
				
				'**********pintar el ultimo rec
				If BndLin = 0 Then
					' The check against TtlLin - BndLin keeps the first row out of this branch and
					' bounds the rows that are handled here.
					If xxi > 1 And xxi <= (TtlLin - BndLin) Then
						FLD1 = ""
						FLD2 = ""
						FLD3 = ""
						
						If OptWord1.Checked = True Then
							' The description column name is built from the row index. Row 3 reads
							' DES3 or DESP3, and row 12 reads DES12 or DESP12.
							DESVAR1 = "DES" & Format(xxi, "##")
						Else
							DESVAR1 = "DESP" & Format(xxi, "##")
						End If
						
						' A missing or blank description line leaves FLD4 to FLD10 holding the
						' previous row's values.
						If Not IsDBNull(Rs1.Fields(DESVAR1)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
							' Rows before the last show only their description line. The last row
							' also repeats the full set of figures.
							If xxi < TtlLin Then
								FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
								FLD5 = ""
								FLD6 = ""
								FLD7 = Space(6)
								FLD8 = ""
								FLD9 = Space(6)
								FLD10 = ""
							Else
								' The final row carries quantity, unit, cost and pack, using the
								' same rules as the single-row case.
								FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
								If OptPSRec2.Checked = True Then
									FLD5 = ""
								Else
									FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
								End If
								FLD6 = Rs1.Fields("UNIT").Value
								FLD7 = ""
								If CSTPON = "B" Then
									FLD8 = ""
								Else
									If CaseType = "ST" Then
										If Rs1.Fields("PICST").Value <> 0 Then
											If OptDci0.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
											Else
												If OptDci1.Checked = True Then
													FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
												Else
													If OptDci3.Checked = True Then
														FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
													Else
														If OptDci4.Checked = True Then
															FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
														Else
															FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
														End If
													End If
												End If
											End If
										Else
											FLD8 = ""
										End If
									Else
										If Rs1.Fields("CST").Value <> 0 Then
											If OptDci0.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "##########")
											Else
												If OptDci1.Checked = True Then
													FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
												Else
													If OptDci3.Checked = True Then
														FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
													Else
														If OptDci4.Checked = True Then
															FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
														Else
															FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
														End If
													End If
												End If
											End If
										Else
											FLD8 = ""
										End If
									End If
								End If
								FLD9 = ""
								If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
									FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
								Else
									FLD10 = ""
								End If
							End If
						End If
					End If
				Else
					' With brand rows reserved at the bottom, the description rows before them
					' show text only, and the figures move to a brand row.
					If xxi > 1 And xxi <= (TtlLin - BndLin) Then
						FLD1 = ""
						FLD2 = ""
						FLD3 = ""
						
						If OptWord1.Checked = True Then
							DESVAR1 = "DES" & Format(xxi, "##")
						Else
							DESVAR1 = "DESP" & Format(xxi, "##")
						End If
						
						If Not IsDBNull(Rs1.Fields(DESVAR1)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
							' Here the figure columns are set to empty strings, not the six spaces
							' used when BndLin is 0.
							FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
							FLD5 = ""
							FLD6 = ""
							FLD7 = ""
							FLD8 = ""
							FLD9 = ""
							FLD10 = ""
						End If
					End If
					' The last BndLin rows print brand, model and year instead of a description
					' line.
					If xxi > (TtlLin - BndLin) Then
						FLD1 = ""
						FLD2 = ""
						FLD3 = ""
						
						' The first brand row always follows the last description row, at TtlLin -
						' BndLin + 1.
						If xxi = (TtlLin - BndLin) + 1 Then
							If BndLin = 1 Then
								' With one brand row, brand, both models and year share a single
								' row along with all the figures. Appending "" turns a DBNull
								' model or year into an empty string before Trim.
								FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "") & " " & Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
								If OptPSRec2.Checked = True Then
									FLD5 = ""
								Else
									FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
								End If
								FLD6 = Rs1.Fields("UNIT").Value
								FLD7 = ""
								If CSTPON = "B" Then
									FLD8 = ""
								Else
									If CaseType = "ST" Then
										If Rs1.Fields("PICST").Value <> 0 Then
											If OptDci0.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
											Else
												If OptDci1.Checked = True Then
													FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
												Else
													If OptDci3.Checked = True Then
														FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
													Else
														If OptDci4.Checked = True Then
															FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
														Else
															FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
														End If
													End If
												End If
											End If
										Else
											FLD8 = ""
										End If
									Else
										If Rs1.Fields("CST").Value <> 0 Then
											If OptDci0.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "##########")
											Else
												If OptDci1.Checked = True Then
													FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
												Else
													If OptDci3.Checked = True Then
														FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
													Else
														If OptDci4.Checked = True Then
															FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
														Else
															FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
														End If
													End If
												End If
											End If
										Else
											FLD8 = ""
										End If
									End If
								End If
								FLD9 = ""
								If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
									FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
								Else
									FLD10 = ""
								End If
							End If
							
							' With two brand rows, the first shows only brand and model A. Its
							' figure columns keep the blanks set on the first row or the values
							' from the last description row.
							If BndLin = 2 Then
								FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "")
							End If
						End If
						
						'********************Truco para primera linea al ser catalogo en el siguiente reng
						If xxi = (TtlLin - BndLin) + 2 Then
							' The second brand row exists only when BndLin is 2, because the loop
							' ends at TtlLin. For example, with TtlLin 5 and BndLin 2: row 1 holds
							' DES1, rows 2 and 3 hold DES2 and DES3, row 4 holds brand and model
							' A, and row 5 holds model B, year and the figures.
							FLD4 = Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
							If OptPSRec2.Checked = True Then
								FLD5 = ""
							Else
								FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
							End If
							FLD6 = Rs1.Fields("UNIT").Value
							FLD7 = ""
							If CSTPON = "B" Then
								FLD8 = ""
							Else
								' The inline If chooses PICST or CST in the same way as the longer
								' CaseType branches elsewhere.
								If Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value <> 0 Then
									If OptDci0.Checked = True Then
										FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "##########")
									Else
										If OptDci1.Checked = True Then
											FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "#######0.0")
										Else
											If OptDci3.Checked = True Then
												FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "#####0.000")
											Else
												If OptDci4.Checked = True Then
													FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "####0.0000")
												Else
													FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "######0.00")
												End If
											End If
										End If
									End If
								Else
									FLD8 = ""
								End If
							End If
							FLD9 = ""
							If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
								FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
							Else
								FLD10 = ""
							End If
						End If
					End If
					
				End If
				
				' The printing stage follows for every row. FLD1 is left-aligned when it comes
				' from CSREC and right-aligned when it is a formatted ITMREC.
				If OptIndex1.Checked = True Then
					Printer.CurrentX = FldChr1
				Else
					' Right alignment places the text so that it ends FldLen1 past FldChr1. The
					' text width measured with g and XFont is scaled by 15. For example, a width
					' of 20 becomes 300, so with FldLen1 at 600 the text starts 300 past FldChr1.
					Printer.CurrentX = FldChr1 + (FldLen1 - (g.MeasureString(CStr(FLD1), XFont).Width * 15))
				End If
				' The text sits 10 units below the top of the row so that it does not touch the
				' rule segment above.
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD1)
				
				Printer.CurrentX = FldChr2
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD2)
				
				Printer.CurrentX = FldChr3
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD3)
				
				Printer.CurrentX = FldChr4
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD4)
				
				' The quantity is right-aligned within FldLen5, in the same way as FLD1.
				Printer.CurrentX = FldChr5 + (FldLen5 - (g.MeasureString(CStr(FLD5), XFont).Width * 15))
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD5)
				
				Printer.CurrentX = FldChr6
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD6)
				
				Printer.CurrentX = FldChr7
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD7)
				
				' The cost starts from FldChr8 but is aligned against the width held in FldLen7.
				Printer.CurrentX = FldChr8 + (FldLen7 - (g.MeasureString(CStr(FLD8), XFont).Width * 15))
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD8)
				
				Printer.CurrentX = FldChr9
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD9)
				
				' The pack text is right-aligned against FldLen8.
				Printer.CurrentX = FldChr10 + (FldLen8 - (g.MeasureString(CStr(FLD10), XFont).Width * 15))
				Printer.CurrentY = CY + 10
				Printer.FontSize = FONTSZ
				Printer.Print(FLD10)
				
				' Rect counts the rows printed in mode 1. Mode 2 does not change it.
				Rect = Rect + 1
				' PAGEREST tracks the space left on the page, shrinking by one row height per row.
				' For example, 3000 becomes 2700 after a 300-unit row.
				PAGEREST = (PAGEREST - LINH)
				' Moving CY down one row makes the next iteration draw its rules and text directly
				' below this one.
				CY = (CY + LINH)
			Next 
			
		End If
		'*****************
		If MTIT = "2" Then
			' Mode 2 prints just the row numbered by xxi, which the caller must set before each
			' call.
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY + LINH
			
			' Unlike mode 1, CY is not advanced first, and the rules for this row are drawn
			' starting at the current CY.
			LINH = 300
			Printer.DrawWidth = 4
			Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
			Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
			
			Printer.DrawWidth = 1
			Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
			Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
			Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
			Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
			Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
			Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
			' Row 1 gets the identifiers and first description line under the same rules as in
			' mode 1.
			If xxi = 1 Then
				
				If OptIndex1.Checked = True Then
					FLD1 = Rs1.Fields("CSREC").Value & "."
				Else
					FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
				End If
				
				If OptNbr10.Checked = True Then
					FLD2 = ""
					FLD3 = ""
				Else
					If OptNbr1.Checked = True Then
						FLD2 = Rs1.Fields("NBR").Value
						FLD3 = ""
					Else
						If OptNbr2.Checked = True Then
							FLD2 = Rs1.Fields("OURNBR").Value
							FLD3 = ""
						Else
							If OptNbr3.Checked = True Then
								FLD2 = Rs1.Fields("FCTYNBR").Value
								FLD3 = ""
							Else
								If OptNbr4.Checked = True Then
									FLD2 = Rs1.Fields("PINBR").Value
									FLD3 = Rs1.Fields("NBR").Value
								Else
									If OptNbr5.Checked = True Then
										FLD2 = Rs1.Fields("PINBR").Value
										FLD3 = Rs1.Fields("OURNBR").Value
									Else
										If OptNbr6.Checked = True Then
											FLD2 = Rs1.Fields("PINBR").Value
											FLD3 = Rs1.Fields("FCTYNBR").Value
										Else
											If OptNbr7.Checked = True Then
												FLD2 = Rs1.Fields("NBR").Value
												FLD3 = Rs1.Fields("OURNBR").Value
											Else
												If OptNbr8.Checked = True Then
													FLD2 = Rs1.Fields("NBR").Value
													FLD3 = Rs1.Fields("FCTYNBR").Value
												Else
													If OptNbr9.Checked = True Then
														FLD2 = Rs1.Fields("OURNBR").Value
														FLD3 = Rs1.Fields("FCTYNBR").Value
													Else
														FLD2 = Rs1.Fields("PINBR").Value
														FLD3 = ""
													End If
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					End If
				End If
				
				If OptWord1.Checked = True Then
					FLD4 = Trim(Rs1.Fields("DES1").Value)
				Else
					FLD4 = Trim(Rs1.Fields("DESP1").Value)
				End If
				
				' A one-row item shows its figures here on the first row.
				If TtlLin <= 1 Then
					
					If OptPSRec2.Checked = True Then
						FLD5 = ""
					Else
						FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
					End If
					FLD6 = Rs1.Fields("UNIT").Value
					FLD7 = ""
					If CSTPON = "B" Then
						FLD8 = ""
					Else
						If CaseType = "ST" Then
							If Rs1.Fields("PICST").Value <> 0 Then
								If OptDci0.Checked = True Then
									FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
								Else
									If OptDci1.Checked = True Then
										FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
									Else
										If OptDci3.Checked = True Then
											FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
										Else
											If OptDci4.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
											Else
												FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
											End If
										End If
									End If
								End If
							Else
								FLD8 = ""
							End If
						Else
							If Rs1.Fields("CST").Value <> 0 Then
								If OptDci0.Checked = True Then
									FLD8 = Format(Rs1.Fields("CST").Value, "##########")
								Else
									If OptDci1.Checked = True Then
										FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
									Else
										If OptDci3.Checked = True Then
											FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
										Else
											If OptDci4.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
											Else
												FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
											End If
										End If
									End If
								End If
							Else
								FLD8 = ""
							End If
						End If
					End If
					
					FLD9 = ""
					If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
						FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
					Else
						FLD10 = ""
					End If
				Else
					' In a multi-row item, the first row's figure columns are blank, with six
					' spaces in FLD7 and FLD9.
					FLD5 = ""
					FLD6 = ""
					FLD7 = Space(6)
					FLD8 = ""
					FLD9 = Space(6)
					FLD10 = ""
				End If
			End If
			
			' Description rows and the final row with figures follow the mode 1 rules for BndLin
			' 0.
			If BndLin = 0 Then
				If xxi > 1 And xxi <= (TtlLin - BndLin) Then
					FLD1 = ""
					FLD2 = ""
					FLD3 = ""
					
					If OptWord1.Checked = True Then
						DESVAR1 = "DES" & Format(xxi, "##")
					Else
						DESVAR1 = "DESP" & Format(xxi, "##")
					End If
					
					If Not IsDBNull(Rs1.Fields(DESVAR1)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
						If xxi < TtlLin Then
							FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
							FLD5 = ""
							FLD6 = ""
							FLD7 = Space(6)
							FLD8 = ""
							FLD9 = Space(6)
							FLD10 = ""
						Else
							FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
							If OptPSRec2.Checked = True Then
								FLD5 = ""
							Else
								FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
							End If
							FLD6 = Rs1.Fields("UNIT").Value
							FLD7 = ""
							If CSTPON = "B" Then
								FLD8 = ""
							Else
								If CaseType = "ST" Then
									If Rs1.Fields("PICST").Value <> 0 Then
										If OptDci0.Checked = True Then
											FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
										Else
											If OptDci1.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
											Else
												If OptDci3.Checked = True Then
													FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
												Else
													If OptDci4.Checked = True Then
														FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
													Else
														FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
													End If
												End If
											End If
										End If
									Else
										FLD8 = ""
									End If
								Else
									If Rs1.Fields("CST").Value <> 0 Then
										If OptDci0.Checked = True Then
											FLD8 = Format(Rs1.Fields("CST").Value, "##########")
										Else
											If OptDci1.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
											Else
												If OptDci3.Checked = True Then
													FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
												Else
													If OptDci4.Checked = True Then
														FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
													Else
														FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
													End If
												End If
											End If
										End If
									Else
										FLD8 = ""
									End If
								End If
							End If
							
							FLD9 = ""
							If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
								FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
							Else
								FLD10 = ""
							End If
						End If
					End If
				End If
			Else
				' With brand rows, the middle rows carry description text only.
				If xxi > 1 And xxi <= (TtlLin - BndLin) Then
					FLD1 = ""
					FLD2 = ""
					FLD3 = ""
					
					If OptWord1.Checked = True Then
						DESVAR1 = "DES" & Format(xxi, "##")
					Else
						DESVAR1 = "DESP" & Format(xxi, "##")
					End If
					
					If Not IsDBNull(Rs1.Fields(DESVAR1)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
						FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
						FLD5 = ""
						FLD6 = ""
						FLD7 = ""
						FLD8 = ""
						FLD9 = ""
						FLD10 = ""
					End If
				End If
				
				' The trailing BndLin rows carry brand, model and year. Only one brand row exists
				' when BndLin is 1, and two exist when BndLin is 2.
				If xxi > (TtlLin - BndLin) Then
					FLD1 = ""
					FLD2 = ""
					FLD3 = ""
					
					If xxi = (TtlLin - BndLin) + 1 Then
						If BndLin = 1 Then
							FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "") & " " & Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
							If OptPSRec2.Checked = True Then
								FLD5 = ""
							Else
								FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
							End If
							FLD6 = Rs1.Fields("UNIT").Value
							FLD7 = ""
							If CSTPON = "B" Then
								FLD8 = ""
							Else
								If CaseType = "ST" Then
									If Rs1.Fields("PICST").Value <> 0 Then
										If OptDci0.Checked = True Then
											FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
										Else
											If OptDci1.Checked = True Then
												FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
											Else
												If OptDci3.Checked = True Then
													FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
												Else
													If OptDci4.Checked = True Then
														FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
													Else
														FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
													End If
												End If
											End If
										End If
									Else
										FLD8 = ""
									End If
								Else
									If Rs1.Fields("CST").Value <> 0 Then
										If OptDci0.Checked = True Then
											FLD8 = Format(Rs1.Fields("CST").Value, "##########")
										Else
											If OptDci1.Checked = True Then
												FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
											Else
												If OptDci3.Checked = True Then
													FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
												Else
													If OptDci4.Checked = True Then
														FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
													Else
														FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
													End If
												End If
											End If
										End If
									Else
										FLD8 = ""
									End If
								End If
							End If
							FLD9 = ""
							If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
								FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
							Else
								FLD10 = ""
							End If
						End If
						
						If BndLin = 2 Then
							FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "")
						End If
					End If
					
					'********************Truco para primera linea al ser catalogo en el siguiente reng
					If xxi = (TtlLin - BndLin) + 2 Then
						' The second brand row shows model B and year together with the figures.
						FLD4 = Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
						If OptPSRec2.Checked = True Then
							FLD5 = ""
						Else
							FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
						End If
						FLD6 = Rs1.Fields("UNIT").Value
						FLD7 = ""
						If CSTPON = "B" Then
							FLD8 = ""
						Else
							If Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value <> 0 Then
								If OptDci0.Checked = True Then
									FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "##########")
								Else
									If OptDci1.Checked = True Then
										FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "#######0.0")
									Else
										If OptDci3.Checked = True Then
											FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "#####0.000")
										Else
											If OptDci4.Checked = True Then
												FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "####0.0000")
											Else
												FLD8 = Format(Rs1.Fields(If(CaseType = "ST", "PICST", "CST")).Value, "######0.00")
											End If
										End If
									End If
								End If
							Else
								FLD8 = ""
							End If
						End If
						FLD9 = ""
						If Not IsDBNull(Rs1.Fields("QNTY")) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK")) AndAlso Rs1.Fields("PACK").Value <> 0 Then
							FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
						Else
							FLD10 = ""
						End If
					End If
				End If
			End If
			
			' FLD1 to FLD10 are printed at the same positions and with the same alignment as in
			' mode 1.
			If OptIndex1.Checked = True Then
				Printer.CurrentX = FldChr1
			Else
				Printer.CurrentX = FldChr1 + (FldLen1 - (g.MeasureString(CStr(FLD1), XFont).Width * 15))
			End If
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD1)
			
			Printer.CurrentX = FldChr2
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD2)
			
			Printer.CurrentX = FldChr3
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD3)
			
			Printer.CurrentX = FldChr4
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD4)
			
			Printer.CurrentX = FldChr5 + (FldLen5 - (g.MeasureString(CStr(FLD5), XFont).Width * 15))
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD5)
			
			Printer.CurrentX = FldChr6
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD6)
			
			Printer.CurrentX = FldChr7
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			' FLD7 is printed only when PAGTRN is "Y". Otherwise six spaces go in its place.
			If PAGTRN = "Y" Then
				Printer.Print(FLD7)
			Else
				Printer.Print(Space(6))
			End If
			
			Printer.CurrentX = FldChr8 + (FldLen7 - (g.MeasureString(CStr(FLD8), XFont).Width * 15))
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD8)
			
			Printer.CurrentX = FldChr9
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			' FLD9 is also gated by PAGTRN, which is reset to "N" here. As a result, FLD7 and FLD9
			' appear only on the first mode 2 row printed after PAGTRN is set to "Y".
			If PAGTRN = "Y" Then
				Printer.Print(FLD9)
				PAGTRN = "N"
			Else
				Printer.Print(Space(6))
			End If
			
			Printer.CurrentX = FldChr10 + (FldLen8 - (g.MeasureString(CStr(FLD10), XFont).Width * 15))
			Printer.CurrentY = CY + 10
			Printer.FontSize = FONTSZ
			Printer.Print(FLD10)
			
			' The last row of the item closes the item with a horizontal rule along the row's
			' bottom edge, from FldPnt1 to FldPnt8.
			If xxi = TtlLin Then
				Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
			End If
			
			' Each mode 2 call uses one row of page space and moves CY down for the next call.
			PAGEREST = (PAGEREST - LINH)
			CY = (CY + LINH)
		End If
	End Sub
End Class
