' Writes the closing totals block of an invoice into the Excel sheet held in oXL, one merged
' A-to-J row at a time, and then passes control to ExcelInvP2. The rows come in a fixed order: the
' running total, up to six added charges, up to six deductions, then, when OTEXPN is "Y", a dashed
' separator and a combined total, and last a row of V characters. Each row goes through the same
' page check against PAGEREST, the height left on the current page. When too little is left, a
' page-number row fills out the page, the page counters move on and ExcelTitle writes the heading
' for the next page before the row is placed. RowTrn, PAGEREST, Pag, SignHeight and MTIT are form
' state that this method reads as earlier output left them and updates for ExcelInvP2.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkInvP
	Inherits System.Windows.Forms.Form
	Public Sub ExcelInvP3()
		Dim LX1 As Object = 0
		Dim as1, dj As Integer
		' For the three PRTFORM values listed here the method writes nothing and does not call
		' ExcelInvP2. Every other value produces the whole block.
		If ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Then
		Else
			' Puts a floor of 9 under FONTSZ, which sets the font size of every content row below.
			' Page-number rows always use size 10.
			If FONTSZ < 9 Then FONTSZ = 9
			' This first check uses >= and the later ones use >. With LINH = 14 and PAGEREST
			' exactly 21, the total stays on this page, but a charge row that meets the same 21
			' would start a new page.
			If PAGEREST >= (LINH * 1.5) Then
				' When OTEXPN is "N" the label uses MTERM, and otherwise it uses MPTERM. Format
				' shows 1234.5 as "1,234.50".
				If OTEXPN = "N" Then
					OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
				Else
					OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
				End If
				' RowTrn holds the last sheet row written. Incrementing it first means each new
				' row goes directly under the previous one.
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				' Only the merged range gets the alignment, font and text. Setting them on column
				' A styles the whole A-to-J cell.
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = FONTSZ
				oXL.Range(Range1).Font.Bold = False
				' On the current page the total row is 5 units taller than a normal line. PAGEREST
				' is reduced by the same Xsz.Height + 5, so the remaining height stays in step
				' with the sheet.
				oXL.Range(Range1).RowHeight = Xsz.Height + 5
				oXL.Range(Range1).Cells.Text = OMK
				PAGEREST = PAGEREST - Xsz.Height - 5
			Else
				' A negative PAGEREST is clamped to 0, so the padding row below is never shorter
				' than LINH.
				If PAGEREST < 0 Then PAGEREST = 0
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = 10
				' The page-number row takes up the rest of the page. With LINH = 14 and PAGEREST =
				' 20 it gets height 34, so the next row begins at the top of a fresh page.
				oXL.Range(Range1).RowHeight = LINH + PAGEREST
				oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
				' Pag goes up only after its value is printed, so the number shown is the page
				' that is ending.
				Pag = Pag + 1
				' SignHeight grows by one full page for each break, and PAGEREST goes back to a
				' full page.
				SignHeight = SignHeight + PAGEHIGH
				PAGEREST = PAGEHIGH
				' MTIT = "2" is set just before ExcelTitle, which writes the heading rows for the
				' new page.
				MTIT = "2"
				ExcelTitle()
				' XFont is set again after ExcelTitle, so the width measurements below always use
				' Times New Roman 10.
				XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
				If OTEXPN = "N" Then
					OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
				Else
					OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
				End If
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = FONTSZ
				oXL.Range(Range1).Font.Bold = False
				' After a break the total row uses plain Xsz.Height, without the extra 5 used on
				' the current page, and PAGEREST is reduced by the same amount.
				oXL.Range(Range1).RowHeight = Xsz.Height
				oXL.Range(Range1).Cells.Text = OMK
				PAGEREST = PAGEREST - Xsz.Height
			End If
			For as1 = 1 To 6
				' Each charge is a label/amount pair of controls. When as1 = 1 it reads Text877
				' and Text878, and when as1 = 6 it reads Text887 and Text888. A blank label skips
				' the row. A blank or non-numeric amount shows 0.
				If Trim(Me.Controls("Text8" & CStr(as1 * 2 - 1 + 76)).Text) <> "" Then
					' For case types STA, STB and STM the line has no sign. For every other case
					' type a "+" comes before the currency marker.
					If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
						VOTP1 = Trim(Me.Controls("Text8" & CStr(as1 * 2 - 1 + 76)).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(AmtVal(Me.Controls("Text8" & CStr(as1 * 2 - 1 + 77)).Text), "##,###,##0.00"))
					Else
						VOTP1 = Trim(Me.Controls("Text8" & CStr(as1 * 2 - 1 + 76)).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(AmtVal(Me.Controls("Text8" & CStr(as1 * 2 - 1 + 77)).Text), "##,###,##0.00"))
					End If
					If g.MeasureString(CStr(VOTP1), XFont).Width * 15 > LX1 Then LX1 = g.MeasureString(CStr(VOTP1), XFont).Width * 15
					' Each charge row fits on the current page only when more than 1.5 line
					' heights remain. Otherwise the same page-break steps as for the total run
					' first.
					If PAGEREST > (LINH * 1.5) Then
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = FONTSZ
						oXL.Range(Range1).Font.Bold = False
						oXL.Range(Range1).RowHeight = Xsz.Height
						oXL.Range(Range1).Cells.Text = VOTP1
						PAGEREST = PAGEREST - Xsz.Height
					Else
						If PAGEREST < 0 Then PAGEREST = 0
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = 10
						oXL.Range(Range1).RowHeight = LINH + PAGEREST
						oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
						Pag = Pag + 1
						SignHeight = SignHeight + PAGEHIGH
						PAGEREST = PAGEHIGH
						MTIT = "2"
						ExcelTitle()
						XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = FONTSZ
						oXL.Range(Range1).Font.Bold = False
						oXL.Range(Range1).RowHeight = Xsz.Height
						oXL.Range(Range1).Cells.Text = VOTP1
						PAGEREST = PAGEREST - Xsz.Height
					End If
				End If
			Next
			' Deductions use a second set of label/amount controls starting 12 numbers higher.
			' When dj = 1 the loop reads Text889 for the label and Text890 for the amount, and
			' when dj = 5 it reads Text897 and Text898.
			For dj = 1 To 6
				If Trim(Me.Controls("Text8" & CStr(dj * 2 - 1 + 88)).Text) <> "" Then
					If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
						VOTP1 = Trim(Me.Controls("Text8" & CStr(dj * 2 - 1 + 88)).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(AmtVal(Me.Controls("Text8" & CStr(dj * 2 - 1 + 89)).Text), "##,###,##0.00"))
					Else
						' Outside the ST case types a deduction shows "-" where a charge shows
						' "+". The amount is formatted without a sign either way.
						VOTP1 = Trim(Me.Controls("Text8" & CStr(dj * 2 - 1 + 88)).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(AmtVal(Me.Controls("Text8" & CStr(dj * 2 - 1 + 89)).Text), "##,###,##0.00"))
					End If
					If g.MeasureString(CStr(VOTP1), XFont).Width * 15 > LX1 Then LX1 = g.MeasureString(CStr(VOTP1), XFont).Width * 15
					If PAGEREST > (LINH * 1.5) Then
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = FONTSZ
						oXL.Range(Range1).Font.Bold = False
						oXL.Range(Range1).RowHeight = Xsz.Height
						oXL.Range(Range1).Cells.Text = VOTP1
						PAGEREST = PAGEREST - Xsz.Height
					Else
						If PAGEREST < 0 Then PAGEREST = 0
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = 10
						oXL.Range(Range1).RowHeight = LINH + PAGEREST
						oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
						Pag = Pag + 1
						SignHeight = SignHeight + PAGEHIGH
						PAGEREST = PAGEHIGH
						MTIT = "2"
						ExcelTitle()
						XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
						RowTrn = RowTrn + 1
						Range1 = "A" & CStr(RowTrn)
						Range2 = "J" & CStr(RowTrn)
						oXL.Range(Range1, Range2).Merge()
						oXL.Range(Range1).HorizontalAlignment = 4
						oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
						oXL.Range(Range1).Font.Size = FONTSZ
						oXL.Range(Range1).Font.Bold = False
						oXL.Range(Range1).RowHeight = Xsz.Height
						oXL.Range(Range1).Cells.Text = VOTP1
						PAGEREST = PAGEREST - Xsz.Height
					End If
				End If
			Next
			' The separator and the combined total appear only when OTEXPN is "Y". Otherwise the
			' block goes straight from the deductions to the V row.
			If OTEXPN = "Y" Then
				If PAGEREST > (LINH * 1.5) Then
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = FONTSZ
					oXL.Range(Range1).Font.Bold = False
					oXL.Range(Range1).RowHeight = Xsz.Height
					' The dashed row is a plain text rule that marks where the combined total
					' begins.
					oXL.Range(Range1).Cells.Text = "--------------------------------------------------"
					PAGEREST = PAGEREST - Xsz.Height
				Else
					If PAGEREST < 0 Then PAGEREST = 0
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = 10
					oXL.Range(Range1).RowHeight = LINH + PAGEREST
					oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
					Pag = Pag + 1
					SignHeight = SignHeight + PAGEHIGH
					PAGEREST = PAGEHIGH
					MTIT = "2"
					ExcelTitle()
					XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = FONTSZ
					oXL.Range(Range1).Font.Bold = False
					oXL.Range(Range1).RowHeight = Xsz.Height
					oXL.Range(Range1).Cells.Text = "--------------------------------------------------"
					PAGEREST = PAGEREST - Xsz.Height
				End If
				' The combined total is TAMT + OTAMT. With TAMT 1000 and OTAMT 250.5 it shows as
				' "1,250.50".
				If PAGEREST > (LINH * 1.5) Then
					' Case type RT gets "GRAND TOTAL:". STA, STB and STM use the text of Text876
					' as the label. Every other case type gets "FINAL TOTAL:". All three wordings
					' end with the same amount.
					If ProSinMdl01.CaseType = "RT" Then
						OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
					Else
						If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
							OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
						Else
							OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
						End If
					End If
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = FONTSZ
					oXL.Range(Range1).Font.Bold = False
					oXL.Range(Range1).RowHeight = Xsz.Height + 5
					oXL.Range(Range1).Cells.Text = OMK
					' As with the first total, this row takes Xsz.Height + 5 on the current page
					' and only Xsz.Height after a break.
					PAGEREST = PAGEREST - Xsz.Height - 5
				Else
					' OMK is built before the page-break steps run, so ExcelTitle runs between
					' composing the text and writing it.
					If ProSinMdl01.CaseType = "RT" Then
						OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
					Else
						If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
							OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
						Else
							OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
						End If
					End If
					If PAGEREST < 0 Then PAGEREST = 0
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = 10
					oXL.Range(Range1).RowHeight = LINH + PAGEREST
					oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
					Pag = Pag + 1
					SignHeight = SignHeight + PAGEHIGH
					PAGEREST = PAGEHIGH
					MTIT = "2"
					ExcelTitle()
					XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
					RowTrn = RowTrn + 1
					Range1 = "A" & CStr(RowTrn)
					Range2 = "J" & CStr(RowTrn)
					oXL.Range(Range1, Range2).Merge()
					oXL.Range(Range1).HorizontalAlignment = 4
					oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
					oXL.Range(Range1).Font.Size = FONTSZ
					oXL.Range(Range1).Font.Bold = False
					oXL.Range(Range1).RowHeight = Xsz.Height
					oXL.Range(Range1).Cells.Text = OMK
					PAGEREST = PAGEREST - Xsz.Height
				End If
			End If
			' The row of V characters closes the block and goes through the same fit-or-break
			' check as every other row.
			If PAGEREST > (LINH * 1.5) Then
				OMK = "VVVVVVVVVVVVVVVV"
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = FONTSZ
				oXL.Range(Range1).Font.Bold = False
				oXL.Range(Range1).RowHeight = Xsz.Height + 5
				oXL.Range(Range1).Cells.Text = OMK
				PAGEREST = PAGEREST - Xsz.Height - 5
			Else
				If PAGEREST < 0 Then PAGEREST = 0
				OMK = "VVVVVVVVVVVVVVVV"
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = 10
				oXL.Range(Range1).RowHeight = LINH + PAGEREST
				oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
				Pag = Pag + 1
				SignHeight = SignHeight + PAGEHIGH
				PAGEREST = PAGEHIGH
				MTIT = "2"
				ExcelTitle()
				XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
				RowTrn = RowTrn + 1
				Range1 = "A" & CStr(RowTrn)
				Range2 = "J" & CStr(RowTrn)
				oXL.Range(Range1, Range2).Merge()
				oXL.Range(Range1).HorizontalAlignment = 4
				oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
				oXL.Range(Range1).Font.Size = FONTSZ
				oXL.Range(Range1).Font.Bold = False
				oXL.Range(Range1).RowHeight = Xsz.Height
				oXL.Range(Range1).Cells.Text = OMK
				PAGEREST = PAGEREST - Xsz.Height
			End If
			' ExcelInvP2 runs after the V row and picks up RowTrn, PAGEREST, Pag and SignHeight as
			' this method left them.
			ExcelInvP2()
		End If
	End Sub
End Class
