' Reconciles a batch of packing-list rows in RS1 against the order line records in RS3, and for
' CAC or PAY forms also against RS4, then hands off to AcntCac. A first pass over RS1 computes
' each row's quantity Q. It also clears the shipped quantity and packing slot that packing number
' PKNO left on the matched RS3 record, and copies descriptive and price fields from RS3 onto the
' packing row. A second pass adds each row's quantity back into RS3, records PKNO in one of
' fifteen PK/BQ slot pairs, and recomputes the total. For CAC or PAY it then updates or creates
' the matching RS4 record. RS3 is reopened whenever the order number or department directory
' changes, tracked through shared form state (OPINO, OPINO2, OldPiDir, NewPiDir), and an empty
' batch or an out-of-range record number closes the form and shows EXPALL.
Imports ADODB
Partial Public Class ExpAR
	Inherits Form

	''' <summary>
	''' The two passes must run in this order. Several packing rows can point at the same RS3
	''' record, so every clear has to finish before any quantity is re-added; otherwise a later
	''' clear would wipe out an amount already added for an earlier row.
	''' </summary>
	Public Sub PkInPiRcChk()
		' EE1 is the stop flag checked after the first pass; resetting it here means only an error
		' found in this run can end it.
		EE1 = ""
		' The bracketed tags in the caption strings act as progress markers showing which file
		' stage is being worked on.
		Text = " *********  系統開啟檔案 [1] ************"
		' An empty batch closes RS1 and its connection and clears RsOp1 before the general
		' CloseRsConn, then hides this form and shows EXPALL.
		If RS1.RecordCount = 0 Then
			MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
			RS1.Close()
			CONN1.Close()
			RsOp1 = "N"
			Call CloseRsConn()
			Me.Visible = False
			Me.Close()
			EXPALL.Show()
			Exit Sub
		End If
		' ADVFA gets no reconciliation at all; only the emptiness check in the final Else applies
		' to it.
		If PRTFORM <> "ADVFA" Then
			Call OpenRs3()
			Text = " *****************  系統開啟檔案 [A] ********************"
			' For CAC and PAY, MTN is set to "Y" and RS4 is opened as well, unless RsOp4 already
			' marks it open.
			If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
				MTN = "Y"
				Text = " *********  系統開啟檔案 [A] ************"
				If RsOp4 <> "Y" Then Call OpenRs4()
			End If
			TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
			' ODBGN stays "Y" unless the first pass has to reopen RS3 on a different order or
			' directory; "N" afterwards tells the code after the loop to restore RS3.
			ODBGN = "Y"
			If RS1.RecordCount > 0 Then
				' Requery picks up current data, and the PIODNB index walks rows in order-number
				' order. Rows of the same order therefore come together, and RS3 is reopened only
				' at the boundaries between orders or directories.
				RS1.Requery()
				RS1.Index = "PIODNB"
				RS1.MoveFirst()
				Do While RS1.EOF = False
					Text = " ***********************************  系統開啟檔案 [A-1] ************"
					' Rows without an order number are skipped in this pass, so their Q is not
					' recomputed here.
					If Trim(RS1.Fields("PIODNB").Value) = "" Then GoTo 2224
					' Department code is "0" under GoVer "SIN". Otherwise it is read from OTR5; a
					' blank OTR5 is filled from DptChoose and saved, so the second pass and later
					' runs read the same code.
					If GoVer = "SIN" Then

						DEPTCODE = "0"
					Else
						If IsDBNull(RS1.Fields("OTR5").Value) = True OrElse Trim(RS1.Fields("OTR5").Value) = "" Then
							DEPTCODE = DptChoose
							RS1.Fields("OTR5").Value = DEPTCODE
							RS1.Update()
						Else
							DEPTCODE = Trim(RS1.Fields("OTR5").Value)
						End If
					End If
					' Q counts a box range inclusively times the per-box quantity: PK1 3, PK2 7,
					' SQ 12 gives (7-3+1)*12 = 60, with S2 set to "-". When PK2 is null or not
					' above 0, Q is simply SQ.
					If IsDBNull(RS1.Fields("PK2").Value) = False AndAlso RS1.Fields("PK2").Value > 0 Then
						RS1.Fields("S2").Value = "-"
						RS1.Fields("Q").Value = (RS1.Fields("PK2").Value - RS1.Fields("PK1").Value + 1) * RS1.Fields("SQ").Value
						RS1.Update()
					Else
						RS1.Fields("Q").Value = RS1.Fields("SQ").Value
						RS1.Update()
					End If
					PINO = Trim(RS1.Fields("PIODNB").Value)
					' RCN is the record's position within the order's RS3 file and is the seek key
					' used below.
					PiRec = RS1.Fields("RCN").Value
					' Codes "1" to "10" select DistDir1 to DistDir10; any other code, including
					' the "0" set for SIN, falls to DistDir.
					If Trim(DEPTCODE) = "2" Then
						DEPTDIR = DistDir2
					ElseIf Trim(DEPTCODE) = "3" Then
						DEPTDIR = DistDir3
					ElseIf Trim(DEPTCODE) = "4" Then
						DEPTDIR = DistDir4
					ElseIf Trim(DEPTCODE) = "5" Then
						DEPTDIR = DistDir5
					ElseIf Trim(DEPTCODE) = "6" Then
						DEPTDIR = DistDir6
					ElseIf Trim(DEPTCODE) = "7" Then
						DEPTDIR = DistDir7
					ElseIf Trim(DEPTCODE) = "8" Then
						DEPTDIR = DistDir8
					ElseIf Trim(DEPTCODE) = "9" Then
						DEPTDIR = DistDir9
					ElseIf Trim(DEPTCODE) = "10" Then
						DEPTDIR = DistDir10
					ElseIf Trim(DEPTCODE) = "1" Then
						DEPTDIR = DistDir1
					Else
						DEPTDIR = DistDir
					End If

					' Pass 1 tracks its current order in OPINO2, leaving OPINO untouched for pass
					' 2. NewPiDir and OPINO2 are set before OpenRs3 is called, and RS3 is reopened
					' here only if RsOp3 shows it open.
					If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
						NewPiDir = DEPTDIR
						OPINO2 = Trim(PINO)
						ODBGN = "N"
						If RsOp3 = "Y" Then
							RS3.Close() : CONN3.Close() : RsOp3 = "N"
							Call OpenRs3()
						End If
					End If
					Text = " *********  系統開啟檔案 [3] ************"
					' adSeekFirstEQ positions on the first record whose key equals PiRec; a miss
					' leaves RS3 at EOF.
					RS3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
					If RS3.EOF = False Then
						' Undoes what an earlier run of pass 2 left behind: PSHQTY is zeroed and
						' the BQ slot whose PK slot equals PKNO is zeroed, so pass 2 can add again
						' without double counting. The PK value stays in place, so pass 2 finds
						' the same slot. The comparison uses the form's PKNO, not the RS3 field
						' just blanked.
						RS3.Fields("PSHQTY").Value = 0
						RS3.Fields("PKNO").Value = ""
						VOTP1 = "N"
						For d1 As Integer = 1 To 15
							OTEXPN = "PK" + Format(d1, "00")
							BB = "BQ" + Format(d1, "00")
							If IsDBNull(RS3.Fields(OTEXPN).Value) = False AndAlso Trim(RS3.Fields(OTEXPN).Value) <> "" Then
								If RS3.Fields(OTEXPN).Value = PKNO Then
									VOTP1 = "Y"
									RS3.Fields(BB).Value = 0
									' Setting d1 to 16 ends the For loop after the matching slot,
									' since Next moves it past 15.
									d1 = 16
								End If
							End If
						Next
						RS3.Update()
					Else
						' A record number beyond RS3's record count is a hard error: the message
						' names the packing item ITMREC and the order's actual count, EE1 becomes
						' "STOP", and the pass ends. An in-range number that still is not found
						' only sets PiRec to 0, which skips the copy below. Example: with 20
						' records, RCN 25 stops the run, while an unfound RCN 12 is just skipped.
						If PiRec > RS3.RecordCount Then
							MsgBox("裝箱單第  " & RS1.Fields("ITMREC").Value & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & RS3.RecordCount & "  筆資料 !!!  此處確顯示 " _
								& PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
							EE1 = "STOP" : PiRec = 0
							Exit Do
						Else
							PiRec = 0
						End If

					End If
					' Copies the order identity, the four ten-field description groups, units,
					' factory and prices from the matched RS3 record onto the packing row.
					If Trim(PINO) <> "" And PiRec <> 0 Then
						RS1.Fields("CSREC").Value = RS3.Fields("CSREC").Value
						RS1.Fields("NBR").Value = RS3.Fields("NBR").Value
						RS1.Fields("OURNBR").Value = RS3.Fields("OURNBR").Value
						RS1.Fields("PINBR").Value = RS3.Fields("PINBR").Value
						RS1.Fields("FCTYNBR").Value = RS3.Fields("FCTYNBR").Value
						RS1.Fields("CODENBR").Value = RS3.Fields("CODENBR").Value
						RS1.Fields("CBCNBR").Value = RS3.Fields("CBCNBR").Value
						RS1.Fields("BRAND").Value = RS3.Fields("BRAND").Value
						RS1.Fields("MODELA").Value = RS3.Fields("MODELA").Value
						RS1.Fields("MODELB").Value = RS3.Fields("MODELB").Value
						RS1.Fields("CODEMDL").Value = RS3.Fields("CODEMDL").Value
						RS1.Fields("YEA").Value = RS3.Fields("YEA").Value
						RS1.Fields("DES1").Value = RS3.Fields("DES1").Value
						RS1.Fields("DES2").Value = RS3.Fields("DES2").Value
						RS1.Fields("DES3").Value = RS3.Fields("DES3").Value
						RS1.Fields("DES4").Value = RS3.Fields("DES4").Value
						RS1.Fields("DES5").Value = RS3.Fields("DES5").Value
						RS1.Fields("DES6").Value = RS3.Fields("DES6").Value
						RS1.Fields("DES7").Value = RS3.Fields("DES7").Value
						RS1.Fields("DES8").Value = RS3.Fields("DES8").Value
						RS1.Fields("DES9").Value = RS3.Fields("DES9").Value
						RS1.Fields("DES10").Value = RS3.Fields("DES10").Value
						RS1.Fields("DESP1").Value = RS3.Fields("DESP1").Value
						RS1.Fields("DESP2").Value = RS3.Fields("DESP2").Value
						RS1.Fields("DESP3").Value = RS3.Fields("DESP3").Value
						RS1.Fields("DESP4").Value = RS3.Fields("DESP4").Value
						RS1.Fields("DESP5").Value = RS3.Fields("DESP5").Value
						RS1.Fields("DESP6").Value = RS3.Fields("DESP6").Value
						RS1.Fields("DESP7").Value = RS3.Fields("DESP7").Value
						RS1.Fields("DESP8").Value = RS3.Fields("DESP8").Value
						RS1.Fields("DESP9").Value = RS3.Fields("DESP9").Value
						RS1.Fields("DESP10").Value = RS3.Fields("DESP10").Value
						RS1.Fields("DESC1").Value = RS3.Fields("DESC1").Value
						RS1.Fields("DESC2").Value = RS3.Fields("DESC2").Value
						RS1.Fields("DESC3").Value = RS3.Fields("DESC3").Value
						RS1.Fields("DESC4").Value = RS3.Fields("DESC4").Value
						RS1.Fields("DESC5").Value = RS3.Fields("DESC5").Value
						RS1.Fields("DESC6").Value = RS3.Fields("DESC6").Value
						RS1.Fields("DESC7").Value = RS3.Fields("DESC7").Value
						RS1.Fields("DESC8").Value = RS3.Fields("DESC8").Value
						RS1.Fields("DESC9").Value = RS3.Fields("DESC9").Value
						RS1.Fields("DESC10").Value = RS3.Fields("DESC10").Value
						RS1.Fields("DESE1").Value = RS3.Fields("DESE1").Value
						RS1.Fields("DESE2").Value = RS3.Fields("DESE2").Value
						RS1.Fields("DESE3").Value = RS3.Fields("DESE3").Value
						RS1.Fields("DESE4").Value = RS3.Fields("DESE4").Value
						RS1.Fields("DESE5").Value = RS3.Fields("DESE5").Value
						RS1.Fields("DESE6").Value = RS3.Fields("DESE6").Value
						RS1.Fields("DESE7").Value = RS3.Fields("DESE7").Value
						RS1.Fields("DESE8").Value = RS3.Fields("DESE8").Value
						RS1.Fields("DESE9").Value = RS3.Fields("DESE9").Value
						RS1.Fields("DESE10").Value = RS3.Fields("DESE10").Value
						RS1.Fields("UNIT").Value = RS3.Fields("UNIT").Value
						RS1.Fields("CUNIT").Value = RS3.Fields("CUNIT").Value
						RS1.Fields("FCTY").Value = RS3.Fields("FCTY").Value
						RS1.Fields("QUP").Value = RS3.Fields("QUP").Value
						RS1.Fields("UPCBC").Value = RS3.Fields("UPCBC").Value
						RS1.Fields("UPINV").Value = RS3.Fields("UPINV").Value
						RS1.Update()
					End If
2224:
					RS1.MoveNext()
				Loop
				' After a stop, connections are closed and EXPALL shown. Nothing has been re-added
				' yet, but clears already saved to RS3 for earlier rows stay saved.
				If EE1 = "STOP" Then
					Call CloseRsConn()
					Me.Close()
					EXPALL.Show()
					Exit Sub
				End If

				' If pass 1 moved RS3 to another order or directory, RS3 is reopened with PINO set
				' from OPINO and NewPiDir from OldPiDir. Pass 2 then starts from the same file
				' state that pass 1 began with.
				If ODBGN = "N" Then
					If RsOp3 = "Y" Then
						RS3.Close() : CONN3.Close() : RsOp3 = "N"
					End If
					ODBGN = "Y" : PINO = Trim(OPINO) : NewPiDir = OldPiDir
					Call OpenRs3()
				End If
				RS1.MoveFirst()
				Do While RS1.EOF = False
					Text = " ***********************************  系統開啟檔案 [A-1] ************"
					' A null Q is saved as 0 so the additions below never meet a null; TEMPQ
					' carries this row's quantity into RS3 and RS4. This runs even for rows with a
					' blank order number.
					If IsDBNull(RS1.Fields("Q").Value) Then RS1.Fields("Q").Value = 0
					RS1.Update()
					If RS1.Fields("Q").Value <> 0 Then TEMPQ = RS1.Fields("Q").Value Else TEMPQ = 0
					' Blank-order rows clear PINO and PiRec so nothing carries over from the
					' previous row.
					If Trim(RS1.Fields("PIODNB").Value) = "" Then PINO = "" : PiRec = 0 : GoTo 2225
					If GoVer = "SIN" Then

						DEPTCODE = "0"
					Else
						If IsDBNull(RS1.Fields("OTR5").Value) = True OrElse Trim(RS1.Fields("OTR5").Value) = "" Then
							DEPTCODE = DptChoose
							RS1.Fields("OTR5").Value = DEPTCODE
							RS1.Update()
						Else
							DEPTCODE = Trim(RS1.Fields("OTR5").Value)
						End If
					End If
					PINO = Trim(RS1.Fields("PIODNB").Value)
					PiRec = RS1.Fields("RCN").Value

					If Trim(DEPTCODE) = "2" Then
						DEPTDIR = DistDir2
					ElseIf Trim(DEPTCODE) = "3" Then
						DEPTDIR = DistDir3
					ElseIf Trim(DEPTCODE) = "4" Then
						DEPTDIR = DistDir4
					ElseIf Trim(DEPTCODE) = "5" Then
						DEPTDIR = DistDir5
					ElseIf Trim(DEPTCODE) = "6" Then
						DEPTDIR = DistDir6
					ElseIf Trim(DEPTCODE) = "7" Then
						DEPTDIR = DistDir7
					ElseIf Trim(DEPTCODE) = "8" Then
						DEPTDIR = DistDir8
					ElseIf Trim(DEPTCODE) = "9" Then
						DEPTDIR = DistDir9
					ElseIf Trim(DEPTCODE) = "10" Then
						DEPTDIR = DistDir10
					ElseIf Trim(DEPTCODE) = "1" Then
						DEPTDIR = DistDir1
					Else
						DEPTDIR = DistDir
					End If

					' Unlike pass 1, a change here always calls OpenRs3, even when RS3 was not
					' open.
					If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
						ODBGN = "Y"
						NewPiDir = DEPTDIR
						OPINO = Trim(PINO)
						If RsOp3 = "Y" Then
							RS3.Close() : CONN3.Close() : RsOp3 = "N"
						End If
						Call OpenRs3()
					End If
					Text = " *********  系統開啟檔案 [3] ************"
					RS3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
					If RS3.EOF = False Then
						' Additions accumulate across packing rows that share one RS3 record: rows
						' of 60 and 24 give PSHQTY 84, starting from the 0 set in pass 1.
						RS3.Fields("PSHQTY").Value = RS3.Fields("PSHQTY").Value + TEMPQ
						RS3.Fields("PKNO").Value = PKNO
						RS3.Fields("SRCN").Value = PiRec
						RS3.Fields("PINO").Value = Trim(PINO)
						RS3.Update()
						VOTP1 = "N"
						' Under Para "CMB" the slot bookkeeping and TSHQTY are left untouched.
						If Para <> "CMB" Then
							' Slots are scanned in order. A slot already holding PKNO gets the new
							' PSHQTY; otherwise the first empty slot found is claimed for PKNO. If
							' all fifteen hold other packing numbers, nothing is recorded.
							For d1 As Integer = 1 To 15
								OTEXPN = "PK" + Format(d1, "00")
								BB = "BQ" + Format(d1, "00")
								If IsDBNull(RS3.Fields(OTEXPN).Value) = False AndAlso Trim(RS3.Fields(OTEXPN).Value) <> "" Then
									If RS3.Fields(OTEXPN).Value = PKNO Then
										VOTP1 = "Y"
										RS3.Fields(BB).Value = RS3.Fields("PSHQTY").Value
										d1 = 16
									End If
								Else
									If VOTP1 = "N" Then
										RS3.Fields(OTEXPN).Value = PKNO
										RS3.Fields(BB).Value = RS3.Fields("PSHQTY").Value
										d1 = 16
									End If
								End If
							Next
							' TSHQTY is the sum of all fifteen BQ slots, so it covers every
							' packing number recorded on this order line.
							RS3.Fields("TSHQTY").Value = RS3.Fields("BQ01").Value + RS3.Fields("BQ02").Value + RS3.Fields("BQ03").Value _
								+ RS3.Fields("BQ04").Value + RS3.Fields("BQ05").Value + RS3.Fields("BQ06").Value + RS3.Fields("BQ07").Value _
								+ RS3.Fields("BQ08").Value + RS3.Fields("BQ09").Value + RS3.Fields("BQ10").Value + RS3.Fields("BQ11").Value _
								+ RS3.Fields("BQ12").Value + RS3.Fields("BQ13").Value + RS3.Fields("BQ14").Value + RS3.Fields("BQ15").Value
							RS3.Update()
						End If
						If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
							If RS1.RecordCount > 0 Then
								AA = RS1.Fields("ITMREC").Value
								' VOTP1 is reused as a three-way result: "Y" means an existing RS4
								' record was updated, "N" means a new one must be added, and "X"
								' (record number 0) leaves RS4 alone. RS4 is sought on the
								' combined key of order number and record number.
								If RS1.Fields("RCN").Value <> 0 Then
									RS4.Requery()
									RS4.Seek(New Object() {Trim(PINO), PiRec}, SeekEnum.adSeekFirstEQ)
									If RS4.EOF = False Then
										Text = " *********  系統開啟檔案 [4] ************"
										RS4.Fields("PSHQTY").Value = RS4.Fields("PSHQTY").Value + TEMPQ
										RS4.Update()
										VOTP1 = "Y"
									Else
										VOTP1 = "N"
									End If
								Else
									VOTP1 = "X"
								End If
							Else
								VOTP1 = "N"
							End If

							If VOTP1 = "N" Then
								RS4.AddNew()
								' The new ITMREC is one past the current count: 8 existing records
								' give 9.
								RS4.Fields("ITMREC").Value = RS4.RecordCount + 1
								RS4.Fields("CSREC").Value = RS3.Fields("CSREC").Value
								RS4.Fields("NBR").Value = RS3.Fields("NBR").Value
								RS4.Fields("OURNBR").Value = RS3.Fields("OURNBR").Value
								RS4.Fields("PINBR").Value = RS3.Fields("PINBR").Value
								RS4.Fields("FCTYNBR").Value = RS3.Fields("FCTYNBR").Value
								RS4.Fields("CODENBR").Value = RS3.Fields("CODENBR").Value
								RS4.Fields("CBCNBR").Value = RS3.Fields("CBCNBR").Value
								RS4.Fields("BRAND").Value = RS3.Fields("BRAND").Value
								RS4.Fields("MODELA").Value = RS3.Fields("MODELA").Value
								RS4.Fields("MODELB").Value = RS3.Fields("MODELB").Value
								RS4.Fields("YEA").Value = RS3.Fields("YEA").Value
								RS4.Fields("DES1").Value = RS3.Fields("DES1").Value
								RS4.Fields("DES2").Value = RS3.Fields("DES2").Value
								RS4.Fields("DES3").Value = RS3.Fields("DES3").Value
								RS4.Fields("DES4").Value = RS3.Fields("DES4").Value
								RS4.Fields("DES5").Value = RS3.Fields("DES5").Value
								RS4.Fields("DES6").Value = RS3.Fields("DES6").Value
								RS4.Fields("DES7").Value = RS3.Fields("DES7").Value
								RS4.Fields("DES8").Value = RS3.Fields("DES8").Value
								RS4.Fields("DES9").Value = RS3.Fields("DES9").Value
								RS4.Fields("DES10").Value = RS3.Fields("DES10").Value
								RS4.Fields("DESP1").Value = RS3.Fields("DESP1").Value
								RS4.Fields("DESP2").Value = RS3.Fields("DESP2").Value
								RS4.Fields("DESP3").Value = RS3.Fields("DESP3").Value
								RS4.Fields("DESP4").Value = RS3.Fields("DESP4").Value
								RS4.Fields("DESP5").Value = RS3.Fields("DESP5").Value
								RS4.Fields("DESP6").Value = RS3.Fields("DESP6").Value
								RS4.Fields("DESP7").Value = RS3.Fields("DESP7").Value
								RS4.Fields("DESP8").Value = RS3.Fields("DESP8").Value
								RS4.Fields("DESP9").Value = RS3.Fields("DESP9").Value
								RS4.Fields("DESP10").Value = RS3.Fields("DESP10").Value
								RS4.Fields("DESC1").Value = RS3.Fields("DESC1").Value
								RS4.Fields("DESC2").Value = RS3.Fields("DESC2").Value
								RS4.Fields("DESC3").Value = RS3.Fields("DESC3").Value
								RS4.Fields("DESC4").Value = RS3.Fields("DESC4").Value
								RS4.Fields("DESC5").Value = RS3.Fields("DESC5").Value
								RS4.Fields("DESC6").Value = RS3.Fields("DESC6").Value
								RS4.Fields("DESC7").Value = RS3.Fields("DESC7").Value
								RS4.Fields("DESC8").Value = RS3.Fields("DESC8").Value
								RS4.Fields("DESC9").Value = RS3.Fields("DESC9").Value
								RS4.Fields("DESC10").Value = RS3.Fields("DESC10").Value
								RS4.Fields("DESE1").Value = RS3.Fields("DESE1").Value
								RS4.Fields("DESE2").Value = RS3.Fields("DESE2").Value
								RS4.Fields("DESE3").Value = RS3.Fields("DESE3").Value
								RS4.Fields("DESE4").Value = RS3.Fields("DESE4").Value
								RS4.Fields("DESE5").Value = RS3.Fields("DESE5").Value
								RS4.Fields("DESE6").Value = RS3.Fields("DESE6").Value
								RS4.Fields("DESE7").Value = RS3.Fields("DESE7").Value
								RS4.Fields("DESE8").Value = RS3.Fields("DESE8").Value
								RS4.Fields("DESE9").Value = RS3.Fields("DESE9").Value
								RS4.Fields("DESE10").Value = RS3.Fields("DESE10").Value
								RS4.Fields("UNIT").Value = RS3.Fields("UNIT").Value
								RS4.Fields("CUNIT").Value = RS3.Fields("CUNIT").Value
								RS4.Fields("FCTY").Value = RS3.Fields("FCTY").Value
								RS4.Fields("BRCN").Value = RS3.Fields("BRCN").Value
								RS4.Fields("BTL1").Value = RS3.Fields("BTL1").Value
								RS4.Fields("BTL2").Value = RS3.Fields("BTL2").Value
								RS4.Fields("ORCN").Value = RS3.Fields("ORCN").Value
								RS4.Fields("OTL1").Value = RS3.Fields("OTL1").Value
								RS4.Fields("OTL2").Value = RS3.Fields("OTL2").Value
								RS4.Fields("CCDE").Value = RS3.Fields("CCDE").Value
								RS4.Fields("FBND").Value = RS3.Fields("FBND").Value
								RS4.Fields("HSCODE").Value = RS3.Fields("HSCODE").Value
								RS4.Fields("SRCN").Value = RS3.Fields("SRCN").Value
								RS4.Fields("QTY").Value = RS3.Fields("QTY").Value
								RS4.Fields("ODRQ").Value = RS3.Fields("ODRQ").Value
								RS4.Fields("STK").Value = RS3.Fields("STK").Value
								RS4.Fields("PSTKQ").Value = RS3.Fields("PSTKQ").Value
								RS4.Fields("QNTY").Value = RS3.Fields("QNTY").Value
								RS4.Fields("PACK").Value = RS3.Fields("PACK").Value
								RS4.Fields("NW").Value = RS3.Fields("NW").Value
								RS4.Fields("GW").Value = RS3.Fields("GW").Value
								RS4.Fields("USD").Value = RS3.Fields("USD").Value
								RS4.Fields("OUP").Value = RS3.Fields("OUP").Value
								RS4.Fields("QUP").Value = RS3.Fields("QUP").Value
								RS4.Fields("UP").Value = RS3.Fields("UP").Value
								RS4.Fields("UPCBC").Value = RS3.Fields("UPCBC").Value
								RS4.Fields("UPINV").Value = RS3.Fields("UPINV").Value
								RS4.Fields("UPOTR").Value = RS3.Fields("UPOTR").Value
								RS4.Fields("UPUDR").Value = RS3.Fields("UPUDR").Value
								RS4.Fields("CST").Value = RS3.Fields("CST").Value
								RS4.Fields("PICST").Value = RS3.Fields("PICST").Value
								RS4.Fields("STKCST").Value = RS3.Fields("STKCST").Value
								RS4.Fields("FCTY").Value = RS3.Fields("FCTY").Value
								RS4.Fields("TSHQTY").Value = RS3.Fields("TSHQTY").Value
								' PSHQTY starts from this row's quantity alone, while the other
								' quantity fields are copied from RS3 as they stand.
								RS4.Fields("PSHQTY").Value = TEMPQ
								RS4.Fields("TARQTY").Value = RS3.Fields("TARQTY").Value
								RS4.Fields("PARQTY").Value = RS3.Fields("PARQTY").Value
								RS4.Fields("PKNO").Value = RS3.Fields("PKNO").Value
								RS4.Fields("PINO").Value = PINO
								RS4.Fields("STKMK").Value = RS3.Fields("STKMK").Value
								RS4.Fields("TRMK").Value = RS3.Fields("TRMK").Value
								RS4.Fields("PKMK").Value = RS3.Fields("PKMK").Value
								RS4.Fields("INSTK").Value = RS3.Fields("INSTK").Value
								RS4.Fields("OTRA").Value = RS3.Fields("OTRA").Value
								RS4.Fields("OTRB").Value = RS3.Fields("OTRB").Value
								RS4.Fields("OTRC").Value = RS3.Fields("OTRC").Value
								' OTR5 stores the department code in effect for this row.
								RS4.Fields("OTR5").Value = DEPTCODE
								' Any field still null after the copies gets a default: an empty
								' string for adVarWChar fields and 0 for every other type.
								For d1 As Integer = 0 To RS4.Fields.Count - 1
									If IsDBNull(RS4.Fields(d1).Value) = True Then
										If RS4.Fields(d1).Type = DataTypeEnum.adVarWChar Then
											RS4.Fields(d1).Value = ""
										Else
											RS4.Fields(d1).Value = 0
										End If
									End If
								Next
								RS4.Update()
							End If
						End If
					End If
2225:
					Text = " *********  系統開啟檔案 [1] ************"
					RS1.MoveNext()
				Loop
				' After both passes, PINO is set from PPINO and the operate and shipping
				' directories are rebuilt under DistDir before AcntCac runs; RS3 is left open on
				' the last order used.
				PINO = Trim(PPINO)
				OperDir = DistDir + "OPERATE\"
				PkDir = DistDir + "SHIPPING\"
				OPIDIR = DistDir + "OPERATE\PI-FILE\"
				OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
				Call AcntCac()
			Else
				MsgBox("此批沒有出任何貨 !!!!")
				Call CloseRsConn()
				Me.Visible = False
				Me.Close()
				EXPALL.Show()
			End If
		Else
			' For ADVFA, a non-empty batch gets no processing here.
			If RS1.RecordCount > 0 Then
			Else
				MsgBox("此批沒有出任何貨 !!!!")
				Call CloseRsConn()
				Me.Visible = False
				Me.Close()
				EXPALL.Show()
			End If
		End If
	End Sub

End Class
