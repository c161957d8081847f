' Handles the print-and-send button by turning the items of the current P/I in Rs1 into one order
' header per factory code in Rs6, but only for four print forms. Rs1 is first renumbered and
' checked for blank factory codes. It is then walked in factory order while QTY*CST is summed per
' factory, and each finished group's total, discount, language, currency and PI number go to the
' matching Rs6 header, which is added if missing. Remark lines RMK01 to RMK30 come from templates
' in Rs8, Rs4 or Rs21 depending on ProSinMdl01.CaseType, Text55 and OptOmk2, with the form boxes
' Text71 to Text730 serving as both source and fallback. The steps share ExpTableStru.MFA, the
' running sum s, ProSinMdl01.PrintLang and PrintDlrs, and the flag Text7NotDecide; RT cases
' finally number the headers' ODRNBR from Text56 before OdRcdChk runs.
Option Strict Off
Option Explicit On
Imports EXPORTBASE = PELNEREX
Partial Public Class ExpOdrP
	Inherits System.Windows.Forms.Form
#Region "列印出單"

	Private Sub CmdPrtSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtSend.Click
		' ControlHide runs before the print-form check, so it happens even when no order is
		' produced.
		Call ControlHide()

		' Only these four print forms produce orders; for any other PRTFORM value the handler does
		' nothing further.
		If EXPORTBASE.ExpTableStru.PRTFORM = "ODPRNT" Or EXPORTBASE.ExpTableStru.PRTFORM = "ODRPICTURE" Or EXPORTBASE.ExpTableStru.PRTFORM = "CHOITEMPRT" Or EXPORTBASE.ExpTableStru.PRTFORM = "ODRBIG" Then

			Call OpenRs1()
			Call OpenRs8()
			Call OpenRs4()
			Call OpenRs6()

			' An empty P/I ends the whole action: after the message it closes Rs1 and Conn1, sets
			' RsOp1 to N, calls CloseRsConn, closes this form and shows EXPALL, so no header in
			' Rs6 is touched.
			If Rs1.RecordCount = 0 Then
				MsgBox("這張 P/I 沒有任何一筆資料 ! 無單可轉 !!!")
				Rs1.Close()
				Conn1.Close()
				RsOp1 = "N"
				Call CloseRsConn()
				Me.Close()
				EXPALL.Show()
				Exit Sub
			End If

			Dim DD1 As Integer
			Dim ZFACTNO As String
			' ZFACTNO becomes Y if any item has a blank FCTY; it only drives the warning below.
			ZFACTNO = ""

			' Text506 holds the order-number prefix used at the end for RT cases; a disabled
			' Text56 leaves it blank, which skips that numbering.
			If Text56.Enabled = True Then
				Text506 = Trim(Text56.Text)
			Else
				Text506 = ""
			End If


			' With MPUMK blank, items are renumbered 1 to N in their current ITMREC order by
			' walking backward from the last record and counting down, so ITMREC values 2, 5 and 9
			' become 1, 2 and 3. The blank-FCTY check is done on the same pass.
			If EXPORTBASE.ExpTableStru.MPUMK = "" Then
				With Rs1
					.Requery()
					.Index = "ITMREC"
					PIRECNO = .RecordCount
					If PIRECNO > 0 Then
						.MoveLast()
						Do While Not .BOF
							If Trim(.Fields("FCTY").Value) = "" Then
								ZFACTNO = "Y"
							End If
							.Fields("ITMREC").Value = PIRECNO
							.Update()
							.MovePrevious()
							PIRECNO = PIRECNO - 1
						Loop
						' Requery with the FCTY index leaves Rs1 ordered by factory code, so items
						' with the same code are adjacent for the grouping loop.
						.Requery()
						.Index = "FCTY"
					End If
				End With
			Else
				' Any other MPUMK keeps ITMREC as it is and only scans for blank factory codes;
				' Rs1 is known to hold records from the check above.
				With Rs1
					.Requery()
					.Index = "ITMREC"
					.MoveLast()
					Do While Not .BOF
						If Trim(.Fields("FCTY").Value) = "" Then
							ZFACTNO = "Y"
						End If
						.MovePrevious()
					Loop
					.Requery()
					.Index = "FCTY"
				End With
			End If


			' Only a warning: the run continues, and the loop below still sums blank-code items
			' into the group filed under ZZZZZZZZ.
			If ZFACTNO = "Y" Then
				MsgBox("注意: 這張 P/I 有些 ITEM 的工廠代碼沒有填上, 沒有工廠代碼的項目是不會下單的 !")
			End If


			Dim s As Object
			Dim XZZ As Object

			' The factory grouping runs unless MPUMK is P while OptAcnt2 is unchecked and Text55
			' is blank; that one combination goes to the Else branch, which only refreshes remarks
			' of existing headers.
			If EXPORTBASE.ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text55.Text) <> "" Then

				' Before the loop, the 30 boxes Text71 to Text730 are preloaded with a remark
				' template, because later branches copy these boxes when their own template lookup
				' finds nothing. With neither Text55 nor OptOmk2 the boxes are left as they are
				' and Text7NotDecide is raised instead.
				If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
					If Trim(Text55.Text) <> "" Then

						' For RT and VELNETRO, the lines come from Rs21 and are written to every
						' header in Rs6. Otherwise they come from Rs4 (LAUREL) or Rs8 under
						' Text55, and are saved onto the one header with that code.
						If ProSinMdl01.CaseType <> "RT" And ProSinMdl01.CaseType <> "VELNETRO" Then
							' LAUREL keeps its templates in Rs4 keyed by FCTY, while other cases
							' look up Rs8 by CODE; a code with no match blanks all 30 boxes.
							If ProSinMdl01.CaseType = "LAUREL" Then
								With Rs4
									.Requery()
									.Index = "FCTY"
									.Seek(Trim(Text55.Text))
									If .EOF = False Then
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											If Not IsDbNull(.Fields(OMK).Value) Then
												Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
											Else
												Me.Controls("Text7" & CStr(DD1)).Text = ""
											End If
										Next DD1
									Else
										For DD1 = 1 To 30
											Me.Controls("Text7" & CStr(DD1)).Text = ""
										Next DD1
									End If
								End With
							Else
								With Rs8
									.Requery()
									.Index = "CODE"
									.Seek(Trim(Text55.Text))
									If .EOF = False Then
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											If Not IsDbNull(.Fields(OMK).Value) Then
												Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
											Else
												Me.Controls("Text7" & CStr(DD1)).Text = ""
											End If
										Next DD1
									Else
										For DD1 = 1 To 30
											Me.Controls("Text7" & CStr(DD1)).Text = ""
										Next DD1
									End If
								End With
							End If

							' Only a header that already exists is updated here; none is created
							' at this point.
							With Rs6
								.Requery()
								.Index = "CODE"
								.Seek(Text55.Text)
								If .EOF = False Then
									For DD1 = 1 To 30
										OMK = "RMK" & Format(DD1, "00")
										.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
									Next DD1
									.Update()
								End If
							End With
						Else

							With Rs21
								.Requery()
								.Index = "SNME"
								.Seek(Text55.Text)
								If .EOF = False Then
									For DD1 = 1 To 30
										OMK = "RMK" & Format(DD1, "00")
										If Not IsDbNull(.Fields(OMK).Value) Then
											Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
										Else
											Me.Controls("Text7" & CStr(DD1)).Text = ""
										End If
									Next DD1
								Else
									For DD1 = 1 To 30
										Me.Controls("Text7" & CStr(DD1)).Text = ""
									Next DD1
								End If
							End With

							' Every existing header gets the same 30 lines, whatever its factory
							' code.
							If Rs6.RecordCount > 0 Then
								With Rs6
									.MoveFirst()
									Do While Not .EOF
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
										Next DD1
										.Update()
										.MoveNext()
									Loop
								End With
							End If
						End If
					Else

						' With OptOmk2 chosen and Text55 blank, RT takes its template from Rs21 by
						' customer MCSTM and all other cases from the Rs8 GENERAL row; the boxes
						' are filled but nothing is saved yet.
						If ProSinMdl01.CaseType = "RT" Then
							With Rs21
								.Requery()
								.Index = "SNME"
								.Seek(ExpTableStru.MCSTM)
								If .EOF = False Then
									For DD1 = 1 To 30
										OMK = "RMK" & Format(DD1, "00")
										If Not IsDbNull(.Fields(OMK).Value) Then
											Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
										Else
											Me.Controls("Text7" & CStr(DD1)).Text = ""
										End If
									Next DD1
								Else
									For DD1 = 1 To 30
										Me.Controls("Text7" & CStr(DD1)).Text = ""
									Next DD1
								End If
							End With
						Else
							With Rs8
								.Requery()
								.Index = "CODE"
								.Seek("GENERAL")
								If .EOF = False Then
									For DD1 = 1 To 30
										OMK = "RMK" & Format(DD1, "00")
										If Not IsDbNull(.Fields(OMK).Value) Then
											Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
										Else
											Me.Controls("Text7" & CStr(DD1)).Text = ""
										End If
									Next DD1
								Else
									For DD1 = 1 To 30
										Me.Controls("Text7" & CStr(DD1)).Text = ""
									Next DD1
								End If
							End With
						End If
					End If
				Else
					' With this flag raised, the next time an existing header is saved in the
					' loop, its stored remarks are copied back into the boxes and the flag is
					' cleared.
					Text7NotDecide = "Y"
				End If


				'SORT BY CODE
				With Rs1
					' Rs1 is requeried again in FCTY order so the walk starts from a fresh,
					' factory-sorted view of the renumbered items.
					.Requery()
					.Index = "FCTY"
					.MoveLast()
					XZZ = "N"
					.MoveFirst()
					' MFA starts as the factory of the first record in FCTY order, and s, the
					' running QTY*CST total for that factory, starts at zero.
					If Trim(.Fields("FCTY").Value) <> "" Then
						ExpTableStru.MFA = Trim(.Fields("FCTY").Value)
					Else
						ExpTableStru.MFA = ""
					End If
					s = 0
				End With

				Dim XTP, ZZFCTY As Object
				XTP = ""
				' Each pass peeks at the next record to learn whether it is the last, and a
				' factory change is handled by stepping back one record so the old group is
				' written before the new one starts. Example with FCTY A, A, B and QTY*CST 10, 20,
				' 5: the A items make s 30; on B the cursor steps back, header A gets 30, MFA
				' becomes B and s resets; B is revisited as the last record, s becomes 5, ZZFCTY
				' is set to LAST and header B gets 5.
				Do While Not Rs1.EOF
					If Trim(Rs1.Fields("FCTY").Value) <> "" Then
						ZZFCTY = Trim(Rs1.Fields("FCTY").Value)
					Else
						ZZFCTY = ""
					End If

					' The peek moves forward and back again; XZZ goes from N to X the first time
					' the next position is EOF and to Y on any later pass that sees EOF, so Y
					' means the last record has already been met once.
					With Rs1
						.MoveNext()
						If .EOF = True Then
							If XZZ = "N" Then
								XZZ = "X"
							Else
								XZZ = "Y"
							End If
						End If
						.MovePrevious()
					End With

					' While XZZ is N or X the record is added to s only if it still belongs to
					' MFA; a different factory steps the cursor back, so the block below writes
					' MFA's header and the MoveNext at the bottom lands on this record again.
					If XZZ <> "Y" Then
						LASTDO = "N"
						If Trim(Rs1.Fields("FCTY").Value) = ExpTableStru.MFA Then
							s = s + Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value
						Else
							Rs1.MovePrevious()
						End If
					Else
						' On the repeat visit of the last record, LASTDO tells the two cases
						' apart: N means the last record began its own group after a step-back, so
						' it is added here and ZZFCTY becomes LAST to force the header write
						' below; Y means the last group is still open, and XTP takes its factory
						' for the Else branch.
						If LASTDO = "N" Then
							If Trim(Rs1.Fields("FCTY").Value) = ExpTableStru.MFA Then
								s = s + Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value
								ZZFCTY = "LAST"
							End If
						Else
							XTP = ZZFCTY
						End If
					End If


					' A header is written only when the group in MFA is finished, which shows as
					' ZZFCTY differing from MFA.
					If LASTDO = "N" Then
						If ExpTableStru.MFA <> ZZFCTY Then
							' Rs8 supplies the factory's short name, print language and currency.
							' A CNTYCODE other than EN is blanked and saved, so only EN or blank
							' remain; a blank or null CSTDLR gets RMB with CFTCBM 2 when Version
							' is CN, otherwise NT$ with CFTCBM 1, and that default is written back
							' to Rs8.
							With Rs8
								.Requery()
								.Index = "CODE"
								.Seek(ExpTableStru.MFA)
								If .EOF = False Then
									FASNME = .Fields("SNME").Value
									If Not IsDbNull(.Fields("CNTYCODE").Value) Then
										If Trim(.Fields("CNTYCODE").Value) <> "EN" Then
											.Fields("CNTYCODE").Value = ""
											.Update()
											ProSinMdl01.PrintLang = ""
										Else
											ProSinMdl01.PrintLang = Trim(.Fields("CNTYCODE").Value)
										End If
									Else
										ProSinMdl01.PrintLang = ""
									End If
									If Not IsDbNull(.Fields("CSTDLR").Value) Then
										If Trim(.Fields("CSTDLR").Value) = "" Then
											If ProSinMdl01.Version = "CN" Then
												ProSinMdl01.PrintDlrs = "RMB"
												.Fields("CFTCBM").Value = "2"
											Else
												ProSinMdl01.PrintDlrs = "NT$"
												.Fields("CFTCBM").Value = "1"
											End If
											.Fields("CSTDLR").Value = ProSinMdl01.PrintDlrs
											.Update()
										Else
											ProSinMdl01.PrintDlrs = Trim(.Fields("CSTDLR").Value)
										End If
									Else
										If ProSinMdl01.Version = "CN" Then
											ProSinMdl01.PrintDlrs = "RMB"
											.Fields("CFTCBM").Value = "2"
										Else
											ProSinMdl01.PrintDlrs = "NT$"
											.Fields("CFTCBM").Value = "1"
										End If
										.Fields("CSTDLR").Value = ProSinMdl01.PrintDlrs
										.Update()
									End If
								Else
									' A factory code missing from Rs8 still gets a header, with a
									' blank name and language and the same currency default, but
									' Rs8 is left unchanged.
									FASNME = ""
									ProSinMdl01.PrintLang = ""
									If ProSinMdl01.Version = "CN" Then
										ProSinMdl01.PrintDlrs = "RMB"
									Else
										ProSinMdl01.PrintDlrs = "NT$"
									End If
								End If
							End With

							' Items with a blank factory code are filed under the fixed header
							' code ZZZZZZZZ.
							If Trim(ExpTableStru.MFA) <> "" Then
								With Rs6
									.Requery()
									.Index = "CODE"
									.Seek(ExpTableStru.MFA)
								End With
							Else
								With Rs6
									.Requery()
									.Index = "CODE"
									.Seek("ZZZZZZZZ")
								End With
							End If

							With Rs6
								' No header for this code yet, so one is added. 202 is the ADO
								' type code for a variable-length Unicode text field, so text
								' fields start as empty strings and all others as 0, and the Trim
								' and > tests below never meet a null.
								If .EOF = True Then
									.AddNew()
									For DD1 = 0 To .Fields.Count - 1
										If .Fields(DD1).Type = 202 Then
											.Fields(DD1).Value = ""
										Else
											.Fields(DD1).Value = 0
										End If
									Next DD1

									If Trim(ExpTableStru.MFA) <> "" Then
										.Fields("CODE").Value = ExpTableStru.MFA
									Else
										.Fields("CODE").Value = "ZZZZZZZZ"
									End If

									.Fields("SNME").Value = FASNME

									If Trim(.Fields("ODRLANG").Value) = "" Then
										.Fields("ODRLANG").Value = ProSinMdl01.PrintLang
									End If
									If Trim(.Fields("CDLR").Value) = "" Then
										.Fields("CDLR").Value = ProSinMdl01.PrintDlrs
									End If
									' ODRAMT is the group total s.
									.Fields("ODRAMT").Value = s

									' DSCNT is a percentage and the discount is truncated with
									' Int: for DSCNT 5 and s 1234, DSCNTAMT is 61 and NETAMT 1173.
									' With DSCNT 0 neither field is set.
									If .Fields("DSCNT").Value > 0 Then
										.Fields("DSCNTAMT").Value = Int(CDbl(.Fields("DSCNT").Value * s) / 100)
										.Fields("NETAMT").Value = s - Int(CDbl(.Fields("DSCNT").Value * s) / 100)
									End If
									' TAXPCNT is set only on a new header; an existing one keeps
									' its own rate.
									.Fields("TAXPCNT").Value = ProSinMdl01.Mtax
									.Fields("PINUMBER").Value = EXPORTBASE.ExpTableStru.PINO
									.Update()


									' When Text55 is given, remark lines RMK01..RMK30 come from
									' Rs21 by customer MCSTM for RT and VELNETRO, or from Rs4 or
									' Rs8 by Text55 otherwise. Without Text55 they come from the
									' GENERAL template, or from ENGRMK when the language is
									' English outside RT.
									If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
										If Trim(Text55.Text) <> "" Then
											If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "VELNETRO" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek(ExpTableStru.MCSTM)
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = ""
														Next DD1
													End If
												End With

											Else
												If ProSinMdl01.CaseType = "LAUREL" Then
													With Rs4
														.Requery()
														.Index = "FCTY"
														.Seek(Trim(Text55.Text))
														If .EOF = False Then
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																If Not IsDbNull(.Fields(OMK).Value) Then
																	Rs6.Fields(OMK).Value = .Fields(OMK).Value
																Else
																	Rs6.Fields(OMK).Value = ""
																End If
															Next DD1
														Else
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																Rs6.Fields(OMK).Value = ""
															Next DD1
														End If
													End With
												Else
													With Rs8
														.Requery()
														.Index = "CODE"
														.Seek(Trim(Text55.Text))
														If .EOF = False Then
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																If Not IsDbNull(.Fields(OMK).Value) Then
																	Rs6.Fields(OMK).Value = .Fields(OMK).Value
																Else
																	Rs6.Fields(OMK).Value = ""
																End If
															Next DD1
														Else
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																Rs6.Fields(OMK).Value = ""
															Next DD1
														End If
													End With
												End If
											End If
										Else
											If ProSinMdl01.CaseType = "RT" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek("GENERAL")
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														' If Rs21 has no GENERAL row, the boxes preloaded
														' before the loop are copied instead.
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
													End If
												End With
											Else
												With Rs8
													.Requery()
													.Index = "CODE"
													If ProSinMdl01.PrintLang = "EN" Then
														.Seek("ENGRMK")
													Else
														.Seek("GENERAL")
													End If
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
													End If
												End With
											End If
										End If
									Else
										' With neither OptOmk2 nor Text55, LAUREL uses the Rs4 row
										' of this factory, RT the Rs21 row of customer MCSTM, and
										' every other case the Rs8 GENERAL row; a failed lookup
										' leaves the empty strings set at creation.
										If ProSinMdl01.CaseType = "LAUREL" Then
											With Rs4
												.Requery()
												.Index = "FCTY"
												.Seek(ExpTableStru.MFA)
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
												End If
											End With
										Else
											If ProSinMdl01.CaseType = "RT" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek(ExpTableStru.MCSTM)
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													End If
												End With
											Else
												With Rs8
													.Requery()
													.Index = "CODE"
													.Seek("GENERAL")
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													End If
												End With
											End If
										End If
									End If

									' CHOS2 is set to * on the header just written, and this
									' Update stores it together with the remark lines.
									.Fields("CHOS2").Value = "*"
									.Update()
								Else
									' For an existing header only null fields are replaced, text
									' with an empty string and others with 0, and the row is saved
									' before the new values are applied.
									For DD1 = 0 To .Fields.Count - 1
										If IsDbNull(.Fields(DD1).Value) = True Then
											If .Fields(DD1).Type = 202 Then
												.Fields(DD1).Value = ""
											Else
												.Fields(DD1).Value = 0
											End If
										End If
									Next DD1
									.Update()
									' SNME is refreshed, but ODRLANG and CDLR are kept when
									' already set, so a language or currency already on the header
									' is not overwritten by the factory defaults.
									.Fields("SNME").Value = FASNME
									If Trim(.Fields("ODRLANG").Value) = "" Then
										.Fields("ODRLANG").Value = ProSinMdl01.PrintLang
									End If
									If Trim(.Fields("CDLR").Value) = "" Then
										.Fields("CDLR").Value = ProSinMdl01.PrintDlrs
									End If
									' ODRAMT is replaced by this run's total; when DSCNT is 0 the
									' stored DSCNTAMT and NETAMT stay as they were.
									.Fields("ODRAMT").Value = s
									If .Fields("DSCNT").Value > 0 Then
										.Fields("DSCNTAMT").Value = Int(CDbl(.Fields("DSCNT").Value * s) / 100)
										.Fields("NETAMT").Value = s - Int(CDbl(.Fields("DSCNT").Value * s) / 100)
									End If
									.Fields("PINUMBER").Value = EXPORTBASE.ExpTableStru.PINO
									' Remarks for an existing header follow the same source choice
									' as for a new one, with one difference: outside LAUREL and
									' RT, having neither option keeps the header's own lines and
									' raises Text7NotDecide.
									If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
										If Trim(Text55.Text) <> "" Then
											If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "VELNETRO" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek(ExpTableStru.MCSTM)
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = ""
														Next DD1
													End If
												End With
											Else
												If ProSinMdl01.CaseType = "LAUREL" Then
													With Rs4
														.Requery()
														.Index = "FCTY"
														.Seek(Trim(Text55.Text))
														If .EOF = False Then
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																If Not IsDbNull(.Fields(OMK).Value) Then
																	Rs6.Fields(OMK).Value = .Fields(OMK).Value
																Else
																	Rs6.Fields(OMK).Value = ""
																End If
															Next DD1
														Else
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																Rs6.Fields(OMK).Value = ""
															Next DD1
														End If
													End With
												Else
													With Rs8
														.Requery()
														.Index = "CODE"
														.Seek(Trim(Text55.Text))
														If .EOF = False Then
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																If Not IsDbNull(.Fields(OMK).Value) Then
																	Rs6.Fields(OMK).Value = .Fields(OMK).Value
																Else
																	Rs6.Fields(OMK).Value = ""
																End If
															Next DD1
														Else
															For DD1 = 1 To 30
																OMK = "RMK" & Format(DD1, "00")
																Rs6.Fields(OMK).Value = ""
															Next DD1
														End If
													End With
												End If
											End If
										Else
											If ProSinMdl01.CaseType = "RT" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek("GENERAL")
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
													End If
												End With
											Else
												With Rs8
													.Requery()
													.Index = "CODE"
													If ProSinMdl01.PrintLang = "EN" Then
														.Seek("ENGRMK")
													Else
														.Seek("GENERAL")
													End If
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
													End If
												End With
											End If
										End If
									Else
										If ProSinMdl01.CaseType = "LAUREL" Then
											With Rs4
												.Requery()
												.Index = "FCTY"
												.Seek(ExpTableStru.MFA)
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
												End If
											End With
										Else
											If ProSinMdl01.CaseType = "RT" Then
												With Rs21
													.Requery()
													.Index = "SNME"
													.Seek(ExpTableStru.MCSTM)
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
													End If
												End With
											Else
												Text7NotDecide = "Y"
											End If
										End If
									End If

									.Fields("CHOS2").Value = "*"
									.Update()

									' With the flag raised, the header just saved is sought again
									' and its 30 remark lines are copied into the form boxes;
									' clearing the flag stops this for later headers unless a
									' later path raises it again.
									If Text7NotDecide = "Y" Then
										.Requery()
										.Index = "CODE"
										.Seek(ExpTableStru.MFA)
										If .EOF = False Then
											For DD1 = 1 To 30
												OMK = "RMK" & Format(DD1, "00")
												If Not IsDbNull(.Fields(OMK).Value) Then
													Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
												Else
													Me.Controls("Text7" & CStr(DD1)).Text = ""
												End If
											Next DD1
										End If
										Text7NotDecide = ""
									End If
								End If
							End With

							' The next group starts with the factory just read; in the last-record
							' case ZZFCTY is LAST, so MFA becomes LAST and the following MoveNext
							' ends the loop.
							ExpTableStru.MFA = ZZFCTY
							s = 0
						End If
					Else
						' Final group, reached when the last record belongs to the group still
						' open; XTP holds its factory. The block below repeats the lookup and
						' header write above, but on the Text55 paths it loads the template into
						' the form boxes first and then copies the boxes into the header.
						ExpTableStru.MFA = XTP

						With Rs8
							.Requery()
							.Index = "CODE"
							.Seek(ExpTableStru.MFA)
							If .EOF = False Then
								FASNME = .Fields("SNME").Value
								If Not IsDbNull(.Fields("CNTYCODE").Value) Then
									If Trim(.Fields("CNTYCODE").Value) <> "EN" Then
										.Fields("CNTYCODE").Value = ""
										.Update()
										ProSinMdl01.PrintLang = ""
									Else
										ProSinMdl01.PrintLang = Trim(.Fields("CNTYCODE").Value)
									End If
								Else
									ProSinMdl01.PrintLang = ""
								End If
								If Not IsDbNull(.Fields("CSTDLR").Value) Then
									If Trim(.Fields("CSTDLR").Value) = "" Then
										If ProSinMdl01.Version = "CN" Then
											ProSinMdl01.PrintDlrs = "RMB"
											.Fields("CFTCBM").Value = "2"
										Else
											ProSinMdl01.PrintDlrs = "NT$"
											.Fields("CFTCBM").Value = "1"
										End If
										.Fields("CSTDLR").Value = ProSinMdl01.PrintDlrs
										.Update()
									Else
										ProSinMdl01.PrintDlrs = Trim(.Fields("CSTDLR").Value)
									End If
								Else
									If ProSinMdl01.Version = "CN" Then
										ProSinMdl01.PrintDlrs = "RMB"
										.Fields("CFTCBM").Value = "2"
									Else
										ProSinMdl01.PrintDlrs = "NT$"
										.Fields("CFTCBM").Value = "1"
									End If
									.Fields("CSTDLR").Value = ProSinMdl01.PrintDlrs
									.Update()
								End If
							Else
								FASNME = ""
								ProSinMdl01.PrintLang = ""
								If ProSinMdl01.Version = "CN" Then
									ProSinMdl01.PrintDlrs = "RMB"
								Else
									ProSinMdl01.PrintDlrs = "NT$"
								End If
							End If
						End With

						If Trim(ExpTableStru.MFA) <> "" Then
							With Rs6
								.Requery()
								.Index = "CODE"
								.Seek(ExpTableStru.MFA)
							End With
						Else
							With Rs6
								.Requery()
								.Index = "CODE"
								.Seek("ZZZZZZZZ")
							End With
						End If

						With Rs6
							If .EOF = True Then
								.AddNew()
								For DD1 = 0 To .Fields.Count - 1
									If .Fields(DD1).Type = 202 Then
										.Fields(DD1).Value = ""
									Else
										.Fields(DD1).Value = 0
									End If
								Next DD1

								If Trim(ExpTableStru.MFA) <> "" Then
									.Fields("CODE").Value = ExpTableStru.MFA
								Else
									.Fields("CODE").Value = "ZZZZZZZZ"
								End If

								.Fields("SNME").Value = FASNME

								If Trim(.Fields("ODRLANG").Value) = "" Then
									.Fields("ODRLANG").Value = ProSinMdl01.PrintLang
								End If
								If Trim(.Fields("CDLR").Value) = "" Then
									.Fields("CDLR").Value = ProSinMdl01.PrintDlrs
								End If
								.Fields("ODRAMT").Value = s

								If .Fields("DSCNT").Value > 0 Then
									.Fields("DSCNTAMT").Value = Int(CDbl(.Fields("DSCNT").Value * s) / 100)
									.Fields("NETAMT").Value = s - Int(CDbl(.Fields("DSCNT").Value * s) / 100)
								End If
								.Fields("TAXPCNT").Value = ProSinMdl01.Mtax
								.Fields("PINUMBER").Value = EXPORTBASE.ExpTableStru.PINO
								.Update()


								If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
									If Trim(Text55.Text) <> "" Then
										If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "VELNETRO" Then
											With Rs21
												.Requery()
												.Index = "SNME"
												.Seek(ExpTableStru.MCSTM)
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
														Else
															Me.Controls("Text7" & CStr(DD1)).Text = ""
														End If
													Next DD1

													' The template goes to the boxes first and from the
													' boxes into the header, so the boxes end up showing
													' this group's remarks.
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
													Next DD1
													Rs6.Update()
												Else
													For DD1 = 1 To 30
														Me.Controls("Text7" & CStr(DD1)).Text = ""
													Next DD1
												End If
											End With
										Else
											If ProSinMdl01.CaseType = "LAUREL" Then
												With Rs4
													.Requery()
													.Index = "FCTY"
													.Seek(Trim(Text55.Text))
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
															Else
																Me.Controls("Text7" & CStr(DD1)).Text = ""
															End If
														Next DD1

														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
														Rs6.Update()
													Else
														For DD1 = 1 To 30
															Me.Controls("Text7" & CStr(DD1)).Text = ""
														Next DD1
													End If
												End With

											Else
												With Rs8
													.Requery()
													.Index = "CODE"
													.Seek(Trim(Text55.Text))
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
															Else
																Me.Controls("Text7" & CStr(DD1)).Text = ""
															End If
														Next DD1

														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
														Rs6.Update()
													Else
														For DD1 = 1 To 30
															Me.Controls("Text7" & CStr(DD1)).Text = ""
														Next DD1
													End If
												End With
											End If
										End If
									Else
										If ProSinMdl01.CaseType = "RT" Then
											With Rs21
												.Requery()
												.Index = "SNME"
												.Seek("GENERAL")
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
												Else
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
													Next DD1
													Rs6.Update()
												End If
											End With
										Else
											With Rs8
												.Requery()
												.Index = "CODE"
												If ProSinMdl01.PrintLang = "EN" Then
													.Seek("ENGRMK")
												Else
													.Seek("GENERAL")
												End If
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
													Rs6.Update()
												Else
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
													Next DD1
													Rs6.Update()
												End If
											End With
										End If
									End If
								Else
									' With neither option, the last group's new header takes RT
									' remarks from Rs21 by MCSTM, LAUREL remarks from Rs4 by
									' factory, and others from Rs8 ENGRMK or GENERAL by language,
									' whereas the earlier groups read only GENERAL on this path.
									If ProSinMdl01.CaseType = "RT" Then
										With Rs21
											.Requery()
											.Index = "SNME"
											.Seek(ExpTableStru.MCSTM)
											If .EOF = False Then
												For DD1 = 1 To 30
													OMK = "RMK" & Format(DD1, "00")
													If Not IsDbNull(.Fields(OMK).Value) Then
														Rs6.Fields(OMK).Value = .Fields(OMK).Value
													Else
														Rs6.Fields(OMK).Value = ""
													End If
												Next DD1
												Rs6.Update()
											End If
										End With
									Else
										If ProSinMdl01.CaseType = "LAUREL" Then
											With Rs4
												.Requery()
												.Index = "FCTY"
												.Seek(ExpTableStru.MFA)
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
													Rs6.Update()
												End If
											End With
										Else
											With Rs8
												.Requery()
												.Index = "CODE"
												If ProSinMdl01.PrintLang = "EN" Then
													.Seek("ENGRMK")
												Else
													.Seek("GENERAL")
												End If
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
												End If
											End With
										End If
									End If
								End If

								.Fields("CHOS2").Value = "*"
								.Update()
							Else
								For DD1 = 0 To .Fields.Count - 1
									If IsDbNull(.Fields(DD1).Value) = True Then
										If .Fields(DD1).Type = 202 Then
											.Fields(DD1).Value = ""
										Else
											.Fields(DD1).Value = 0
										End If
									End If
								Next DD1
								.Update()
								.Fields("SNME").Value = FASNME
								If Trim(.Fields("ODRLANG").Value) = "" Then
									.Fields("ODRLANG").Value = ProSinMdl01.PrintLang
								End If
								If Trim(.Fields("CDLR").Value) = "" Then
									.Fields("CDLR").Value = ProSinMdl01.PrintDlrs
								End If
								.Fields("ODRAMT").Value = s
								If .Fields("DSCNT").Value > 0 Then
									.Fields("DSCNTAMT").Value = Int(CDbl(.Fields("DSCNT").Value * s) / 100)
									.Fields("NETAMT").Value = s - Int(CDbl(.Fields("DSCNT").Value * s) / 100)
								End If
								.Fields("PINUMBER").Value = EXPORTBASE.ExpTableStru.PINO
								If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
									If Trim(Text55.Text) <> "" Then
										' For RT and VELNETRO, an existing header keeps its remark
										' lines.
										If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "VELNETRO" Then
										Else
											' For LAUREL only non-null template lines overwrite
											' the header, so a null line keeps the stored text;
											' when Rs4 has no row for Text55, the Rs8 row with
											' that code is tried instead.
											If ProSinMdl01.CaseType = "LAUREL" Then
												With Rs4
													.Requery()
													.Index = "FCTY"
													.Seek(Trim(Text55.Text))
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															End If
														Next DD1
														Rs6.Update()
													Else
														With Rs8
															.Requery()
															.Index = "CODE"
															.Seek(Trim(Text55.Text))
															If .EOF = False Then
																For DD1 = 1 To 30
																	OMK = "RMK" & Format(DD1, "00")
																	If Not IsDbNull(.Fields(OMK).Value) Then
																		Rs6.Fields(OMK).Value = .Fields(OMK).Value
																	End If
																Next DD1
																Rs6.Update()
															End If
														End With
													End If
												End With
											Else
												' Other cases ignore Text55 here and use Rs8 ENGRMK
												' or GENERAL according to the print language,
												' falling back to the form boxes.
												With Rs8
													.Requery()
													.Index = "CODE"
													If ProSinMdl01.PrintLang = "EN" Then
														.Seek("ENGRMK")
													Else
														.Seek("GENERAL")
													End If
													If .EOF = False Then
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															If Not IsDbNull(.Fields(OMK).Value) Then
																Rs6.Fields(OMK).Value = .Fields(OMK).Value
															Else
																Rs6.Fields(OMK).Value = ""
															End If
														Next DD1
														Rs6.Update()
													Else
														For DD1 = 1 To 30
															OMK = "RMK" & Format(DD1, "00")
															Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
														Next DD1
														Rs6.Update()
													End If
												End With
											End If
										End If
									Else
										If ProSinMdl01.CaseType = "RT" Then
											With Rs21
												.Requery()
												.Index = "SNME"
												.Seek("GENERAL")
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
												Else
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
													Next DD1
													Rs6.Update()
												End If
											End With
										Else
											' With only OptOmk2 chosen outside RT, the boxes
											' preloaded before the loop are copied into the
											' header.
											For DD1 = 1 To 30
												OMK = "RMK" & Format(DD1, "00")
												Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
											Next DD1
											Rs6.Update()
										End If
									End If
								Else
									' With neither option, RT reads Rs21 by MCSTM and LAUREL reads
									' Rs4 by factory; other cases keep the header's lines and
									' raise Text7NotDecide, which is handled after the save as
									' above.
									If ProSinMdl01.CaseType = "RT" Then
										With Rs21
											.Requery()
											.Index = "SNME"
											.Seek(ExpTableStru.MCSTM)
											If .EOF = False Then
												For DD1 = 1 To 30
													OMK = "RMK" & Format(DD1, "00")
													If Not IsDbNull(.Fields(OMK).Value) Then
														Rs6.Fields(OMK).Value = .Fields(OMK).Value
													Else
														Rs6.Fields(OMK).Value = ""
													End If
												Next DD1
												Rs6.Update()
											End If
										End With
									Else
										If ProSinMdl01.CaseType = "LAUREL" Then
											With Rs4
												.Requery()
												.Index = "FCTY"
												.Seek(ExpTableStru.MFA)
												If .EOF = False Then
													For DD1 = 1 To 30
														OMK = "RMK" & Format(DD1, "00")
														If Not IsDbNull(.Fields(OMK).Value) Then
															Rs6.Fields(OMK).Value = .Fields(OMK).Value
														Else
															Rs6.Fields(OMK).Value = ""
														End If
													Next DD1
													Rs6.Update()
												End If
											End With
										Else
											Text7NotDecide = "Y"
										End If
									End If
								End If

								.Fields("CHOS2").Value = "*"
								.Update()

								If Text7NotDecide = "Y" Then
									.Requery()
									.Index = "CODE"
									.Seek(ExpTableStru.MFA)
									If .EOF = False Then
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											If Not IsDbNull(.Fields(OMK).Value) Then
												Me.Controls("Text7" & CStr(DD1)).Text = .Fields(OMK).Value
											Else
												Me.Controls("Text7" & CStr(DD1)).Text = ""
											End If
										Next DD1
									End If
									Text7NotDecide = ""
								End If
							End If
						End With
					End If

					' The first time the last record is reached it is visited once more: XZZ moves
					' to Y and the cursor steps forward, and if that reaches EOF the group was
					' still open, so LASTDO becomes Y and the cursor returns to the last record.
					' After a step-back, the MoveNext lands on the last record instead and LASTDO
					' stays N.
					If XZZ = "X" Then
						XZZ = "Y"
						Rs1.MoveNext()
						If Rs1.EOF = True Then
							LASTDO = "Y"
							Rs1.MovePrevious()
						End If
					Else
						Rs1.MoveNext()
					End If
				Loop

				' DeleteNoUseFcty is called only after the grouping loop has finished.
				Call DeleteNoUseFcty()
			Else

				' Reached only when MPUMK is P, OptAcnt2 is off and Text55 is blank; with OptOmk2
				' checked the remarks of existing headers are refreshed, and with it unchecked
				' nothing is written.
				If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
					With Rs6
						.Requery()
						.Index = "CODE"
						' The seek uses whatever MFA holds on entry, and no header is touched if
						' that code has none.
						.Seek(ExpTableStru.MFA)
						If .EOF = False Then
							ProSinMdl01.PrintLang = .Fields("ODRLANG").Value
							ProSinMdl01.PrintDlrs = .Fields("CDLR").Value
							If Trim(Text55.Text) <> "" Then
								With Rs4
									.Requery()
									.Index = "FCTY"
									.Seek(Trim(Text55.Text))
									If .EOF = False Then
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											If Not IsDbNull(.Fields(OMK).Value) Then
												Rs6.Fields(OMK).Value = .Fields(OMK).Value
											Else
												Rs6.Fields(OMK).Value = ""
											End If
										Next DD1

										Rs6.Update()
									End If
								End With
							Else
								With Rs8
									.Requery()
									.Index = "CODE"
									If ProSinMdl01.PrintLang = "EN" Then
										.Seek("ENGRMK")
									Else
										.Seek("GENERAL")
									End If
									If .EOF = False Then
										For DD1 = 1 To 30
											OMK = "RMK" & Format(DD1, "00")
											If Not IsDbNull(.Fields(OMK).Value) Then
												Rs6.Fields(OMK).Value = .Fields(OMK).Value
											Else
												Rs6.Fields(OMK).Value = ""
											End If
										Next DD1

										Rs6.Update()
									End If
								End With
							End If

							' Each header with a non-blank CODE then gets RMK01 to RMK30 from Rs8
							' ENGRMK or GENERAL according to its own ODRLANG, or from the form
							' boxes when that row is missing, and is marked with CHOS2 *. MFA,
							' PrintLang and PrintDlrs are left holding the last header's values.
							.MoveFirst()
							Do While Not .EOF
								ExpTableStru.MFA = Trim(Rs6.Fields("CODE").Value)
								ProSinMdl01.PrintLang = Rs6.Fields("ODRLANG").Value
								ProSinMdl01.PrintDlrs = Rs6.Fields("CDLR").Value
								If Trim(ExpTableStru.MFA) <> "" Then
									With Rs8
										.Requery()
										.Index = "CODE"
										If ProSinMdl01.PrintLang = "EN" Then
											.Seek("ENGRMK")
										Else
											.Seek("GENERAL")
										End If
										If .EOF = False Then
											For DD1 = 1 To 30
												OMK = "RMK" & Format(DD1, "00")
												If Not IsDbNull(.Fields(OMK).Value) Then
													Rs6.Fields(OMK).Value = .Fields(OMK).Value
												Else
													Rs6.Fields(OMK).Value = ""
												End If
											Next DD1
										Else
											For DD1 = 1 To 30
												OMK = "RMK" & Format(DD1, "00")
												Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(DD1)).Text
											Next DD1
										End If
									End With
									With Rs6
										.Fields("CHOS2").Value = "*"
										.Update()
									End With

								End If
								.MoveNext()
							Loop
						End If
					End With

				Else
				End If
			End If

			'this is for ODRNBR
			If ProSinMdl01.CaseType = "RT" Then
				' RT only: when MPUMK is blank and a prefix was taken from Text56, every header is
				' numbered in CODE order as the prefix, a hyphen and a 1-based counter, so prefix
				' A100 gives A100-1, A100-2 and so on.
				If Trim(ExpTableStru.MPUMK) = "" And Trim(Text506) <> "" Then
					If Rs6.RecordCount > 0 Then
						' ProSinMdl01.DD1 counts the headers already numbered, and Requery returns
						' the cursor to the first header before the walk.
						ProSinMdl01.DD1 = 0
						With Rs6
							.Requery()
							.Index = "CODE"
							Do While Not .EOF
								For DD1 = 0 To .Fields.Count - 1
									.Fields("ODRNBR").Value = Text506 & "-" & (ProSinMdl01.DD1 + 1)
								Next DD1
								.Update()
								.MoveNext()
								' Once MoveNext reaches EOF, MoveLast followed by MoveNext leaves
								' the cursor at EOF again, so the loop ends after the last header.
								If .EOF = True Then
									.MoveLast()
									.MoveNext()
								End If
								ProSinMdl01.DD1 = ProSinMdl01.DD1 + 1
							Loop
						End With
					End If
				End If
			End If

			'連動下單區 HK > CHINA
			OdRcdChk()
		End If

	End Sub
#End Region
End Class
