' Prints two summary lines for an invoice: the per-unit quantities held in Rs8, then the total
' TAMT + OTAMT spelled out in words. Rs8 is padded to 18 rows, and its rows are copied in UNIT
' order into paired Text4 controls. Text430–Text446 are then joined into the "TOTAL:" line. The
' amount is cut into digit groups, each of which names an "Mnn" field of UpLtrRs, and the words
' form the "SAY TOTAL:" line. Both lines advance the shared CY/PAGEREST cursor, break the page
' through EngTitle when space runs short, and split over two rows when too long.
Partial Public Class OldOrigin
  Inherits System.Windows.Forms.Form

	Public Sub JalrinexInvP2()

		XFont = New Font("TIMES NEW ROMAN", 11)

		Printer.FontName = "TIMES NEW ROMAN"
		Printer.FontSize = 11
		Printer.FontBold = False

		' With PRTFORM "QTPRT" no summary is built; only two line heights are taken from CY and
		' PAGEREST.
		If PRTFORM = "QTPRT" Then
			CY = CY + (LINH * 2)
			PAGEREST = PAGEREST - (LINH * 2)
			Exit Sub
		End If

		Dim FCH1, FCH2, FCH3, FCH4, FCH5, FCH6, FCH11, FCH21, FCH31, FCH41, FCH51, FCH61, WHAT3 As Object

		' Pads Rs8 to 18 records, so at least 18 control pairs (Text40 and Text430 onward) are
		' rewritten below; a recordset already that size is left alone.
		II1 = Rs8.RecordCount
		Do While II1 < 18
			Rs8.AddNew()
			For jj As Integer = 0 To Rs8.Fields.Count - 1
				' Fields of Type 202 get an empty string and every other field gets 0, so a
				' numeric UNITQ is 0 on padding rows and they take the blank branch below.
				If Rs8.Fields(jj).Type = 202 Then
					Rs8.Fields(jj).Value = ""
				Else
					Rs8.Fields(jj).Value = 0
				End If
			Next
			' ITMREC continues the count: a 15-row recordset gains ITMREC 16, 17 and 18.
			Rs8.Fields("ITMREC").Value = II1 + 1
			Rs8.Fields("UNIT").Value = "ZZZZZ"
			Rs8.Update()
			II1 = II1 + 1
		Loop

		REC = 0

		' Requery makes the padding rows visible before walking the UNIT index. REC counts every
		' row visited, including rows without quantity.
		Rs8.Requery()
		Rs8.Index = "UNIT"
		Rs8.MoveFirst()
		Do While Rs8.EOF <> True
			If Rs8.Fields("UNITQ").Value > 0 Then
				' Because + binds tighter than &, REC 3 fills Text43 with the quantity and Text433
				' with its label. For example, UNITQ 12 with CUNIT "PCS" gives "12PCS,", shown
				' without decimals.
				Me.Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
				Me.Controls("Text4" & REC + 30).Text = Format(CDbl(Me.Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
				REC = REC + 1
			Else
				Me.Controls("Text4" & REC).Text = 0
				Me.Controls("Text4" & REC + 30).TEXT = Space(1)
				REC = REC + 1
			End If
			Rs8.MoveNext()
		Loop

		VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) _
		& Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) _
		& Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)


		' Over 100 characters, the first nine labels (Text430–Text438) stay on the TOTAL line and
		' the other eight move to a second line in OMK.
		If Len(VOTP1) > 100 Then
			FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) _
				& Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
			OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
		Else
			FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) _
			& Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) _
			& Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
			OMK = ""
		End If


		' More than three line heights must remain, enough for the blank line plus up to two text
		' lines. When TOPRINT is not "Y", nothing prints but CY and PAGEREST still advance.
		If PAGEREST > (LINH * 3) Then
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print("")
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print(FASNME)
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			If Trim(OMK) <> "" Then
				Printer.CurrentX = FldPnt1
				Printer.CurrentY = CY
				If TOPRINT = "Y" Then Printer.Print(OMK)
				PAGEREST = PAGEREST - LINH
				CY = CY + LINH
			End If
		Else
			' The notice sits 10 units below CY. Then Pag, PAGEREST and TOPRINT are reset and
			' EngTitle runs with MTIT "2" before the lines print, followed by one extra line of
			' spacing.
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY + 10
			If TOPRINT = "Y" Then
				Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
				Printer.NewPage()
			End If

			Pag = Pag + 1
			PAGEREST = PAGEHIGH
			TOPRINT = "Y"
			MTIT = "2"
			EngTitle()

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print("")
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print(FASNME)
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			If Trim(OMK) <> "" Then
				Printer.CurrentX = FldPnt1
				Printer.CurrentY = CY
				If TOPRINT = "Y" Then Printer.Print(OMK)
				PAGEREST = PAGEREST - LINH
				CY = CY + LINH
			End If

			PAGEREST = PAGEREST - LINH
			CY = CY + LINH
		End If

		' The fixed format gives positions 1–2 millions, 3 hundred-thousands, 4–5 thousands, 6
		' hundreds, 7–8 tens and units, and 10–11 cents; 1234567.89 becomes "01234567.89".
		WHAT3 = Format((TAMT + OTAMT), "00000000.00")
		' Every group becomes "M" plus two digits: "00" or "0" give M00, and "07" or "7" give M07.
		' 1234567.89 yields M01, M02, M34, M05, M67, M89.
		FCH1 = Mid(WHAT3, 1, 2)
		If FCH1 = "00" Then
			FCH1 = "M00"
		Else
			If CDbl(FCH1) < 10 Then
				FCH1 = "M0" & Mid(FCH1, 2, 1)
			Else
				FCH1 = "M" & FCH1
			End If
		End If

		FCH2 = Mid(WHAT3, 3, 1)
		If FCH2 = "0" Then
			FCH2 = "M00"
		Else
			FCH2 = "M0" + FCH2
		End If

		FCH3 = Mid(WHAT3, 4, 2)
		If FCH3 = "00" Then
			FCH3 = "M00"
		Else
			If CDbl(FCH3) < 10 Then
				FCH3 = "M0" & Mid(FCH3, 2, 1)
			Else
				FCH3 = "M" & FCH3
			End If
		End If

		FCH4 = Mid(WHAT3, 6, 1)
		If FCH4 = "0" Then
			FCH4 = "M00"
		Else
			FCH4 = "M0" & FCH4
		End If

		FCH5 = Mid(WHAT3, 7, 2)
		If FCH5 = "00" Then
			FCH5 = "M00"
		Else
			If CDbl(FCH5) < 10 Then
				FCH5 = "M0" & Mid(FCH5, 2, 1)
			Else
				FCH5 = "M" & FCH5
			End If
		End If

		FCH6 = Mid(WHAT3, 10, 2)
		If FCH6 = "00" Then
			FCH6 = "M00"
		Else
			If CDbl(FCH6) < 10 Then
				FCH6 = "M0" & Mid(FCH6, 2, 1)
			Else
				FCH6 = "M" & FCH6
			End If
		End If

		' OpenUpLtrFile runs before UpLtrRs is read, and MoveFirst returns to the first record
		' whatever its earlier position.
		OpenUpLtrFile()
		ExpOdrToHistory.UpLtrRs.MoveFirst()
		' Each key names a field of the first UpLtrRs record. A blank word drops that group
		' together with its scale word, except that THOUSAND stays after a hundred-thousands word.
		FCH11 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH1).Value)
		If FCH11 <> "" Then
			FCH11 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH1).Value) & " MILLION"
		Else
			FCH11 = Space(0)
		End If
		FCH21 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH2).Value)
		If FCH21 <> "" Then
			FCH21 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH2).Value) & " HUNDRED"
		Else
			FCH21 = Space(0)
		End If
		FCH31 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH3).Value)
		If FCH31 <> "" Then
			FCH31 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH3).Value) & " THOUSAND"
		Else
			If FCH21 <> "" Then FCH31 = " THOUSAND" Else FCH31 = Space(0)
		End If
		FCH41 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH4).Value)
		If FCH41 <> "" Then
			FCH41 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH4).Value) & " HUNDRED"
		Else
			FCH41 = Space(0)
		End If
		' The tens-and-units group gets no scale word and the cents follow " AND ", so 1234567.89
		' reads: M01 MILLION, M02 HUNDRED, M34 THOUSAND, M05 HUNDRED, M67 AND M89 CENTS.
		FCH51 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH5).Value)
		If FCH51 <> "" Then
			FCH51 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH5).Value)
		Else
			FCH51 = Space(0)
		End If
		FCH61 = Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH6).Value)
		If FCH61 <> "" Then
			FCH61 = " AND " & Trim(ExpOdrToHistory.UpLtrRs.Fields(FCH6).Value) & " CENTS"
		Else
			FCH61 = Space(0)
		End If

		VOTP1 = "SAY TOTAL: " & Trim(Text879.Text) & FCH11 & FCH21 & FCH31 & FCH41 & FCH51 & FCH61 & " ONLY."

		' Past 79 characters the split falls after the hundreds group, so OMK holds the
		' tens-and-units words, the cents and " ONLY.".
		If Len(VOTP1) > 79 Then
			FASNME = "SAY TOTAL: " & Trim(Text879.Text) & FCH11 & FCH21 & FCH31 & FCH41
			OMK = FCH51 & FCH61 & " ONLY."
		Else
			FASNME = "SAY TOTAL: " & Trim(Text879.Text) & FCH11 & FCH21 & FCH31 & FCH41 & FCH51 & FCH61 & " ONLY."
			OMK = ""
		End If

		If PAGEREST > (LINH * 3) Then
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print("")
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print(FASNME)
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			If Trim(OMK) <> "" Then
				' The second line is indented by the measured width of "SAY TOTAL: " in XFont,
				' scaled by 15 plus 90, so it starts right of the label.
				Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
				Printer.CurrentY = CY
				If TOPRINT = "Y" Then Printer.Print(OMK)
				PAGEREST = PAGEREST - LINH
				CY = CY + LINH
			End If
		Else
			' The words get their own page check, so they may start a new page even when the TOTAL
			' line did not.
			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY + 10
			If TOPRINT = "Y" Then
				Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
				Printer.NewPage()
			End If

			Pag = Pag + 1
			PAGEREST = PAGEHIGH
			TOPRINT = "Y"
			MTIT = "2"
			EngTitle()

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print("")
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			Printer.CurrentX = FldPnt1
			Printer.CurrentY = CY
			If TOPRINT = "Y" Then Printer.Print(FASNME)
			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

			If Trim(OMK) <> "" Then
				Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
				Printer.CurrentY = CY
				If TOPRINT = "Y" Then Printer.Print(OMK)
				PAGEREST = PAGEREST - LINH
				CY = CY + LINH
			End If

			PAGEREST = PAGEREST - LINH
			CY = CY + LINH

		End If

	End Sub

End Class
