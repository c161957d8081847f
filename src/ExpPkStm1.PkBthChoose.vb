' Works out which packing-list batch of order PINO to work on, where each batch is an .MDB in
' OPKDIR named by its batch number plus PINO, up to 15 batches, and then rebuilds that batch's
' running totals. It probes the batch files in turn and picks a batch or asks for one according to
' Para. It then opens TABLE1 of that file as Rs1 and walks every row, adding weights, measurement,
' carton counts and per-unit quantities into form fields and labels. On the way it renumbers
' ITMREC and adds to per-order rows in Rs18 and per-factory, per-order subtotals in Rs15, both
' found by Seek. Every working value is a shared field of the form, and Rs2, Rs15, Rs16 and Rs18
' are used here without being opened, so they must already be open when this runs.
Imports System
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the batch, loads its totals and dispatches by Para; nothing is returned, and every
    ''' result lands in form fields and controls.
    ''' </summary>
    Public Sub PkBthChoose()

        Dim DrcIx, FalgIdx1, Ipkidx4, Ipkidx5 As Integer

        ' Puts a busy notice in the form caption while the batch files are probed.
        Text = "系統調擋中 !!!!"

        OPKTRN = 1
        ' The probe counts up from 1 and stops at the first missing file, so NewPkTrn ends as the
        ' number of consecutive batch files. Example: 1PINO.MDB and 2PINO.MDB exist and 3PINO.MDB
        ' does not, so NewPkTrn is 2; if batch 1 is missing, NewPkTrn is 0.
        DrcIx = 1
        Do Until DrcIx = 0
            PKNO = Format(DrcIx, "##") + PINO
            ' Dir returns an empty string when no file matches the path, which is how a missing
            ' batch is told apart from an existing one.
            If Trim(Dir(OPKDIR + PKNO + ".MDB")) <> "" Then
                NewPkTrn = DrcIx
                DrcIx = DrcIx + 1
            Else
                If DrcIx = 1 Then
                    NewPkTrn = 0
                End If
                DrcIx = 0
            End If
        Loop

        ' A count above 15 means a sixteenth consecutive file was found, past the batch limit, so
        ' the code leaves for EXPALL without opening any batch.
        If NewPkTrn > 15 Then

            MsgBox("你這張訂單已經做到 15 批 PACKING 了 !! 不能再做了 !!")
            CloseRsConn()
            EXPALL.Show()

        Else


			' OPKTRN was set to 1 above, so the branch depends on NewPkTrn alone: 0 starts a new
			' list with PK1ST "Y", 1 takes batch "1", and 2 or more takes the last existing batch.
			' Example: NewPkTrn 3 gives PKTRN "3".
			If OPKTRN = 1 And NewPkTrn = 0 Then
                'New PACKING LIST
                PK1ST = "Y"
			ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
                '修改但只有第 1 批
                PK1ST = "N"
                PKTRN = "1"
			Else
				'修改但可能有幾批
				PK1ST = "N"
                If NewPkTrn < OPKTRN Then
                    PKTRN = Format(OPKTRN, "##")
				Else
					PKTRN = Format(NewPkTrn, "##")
				End If
			End If

			If PK1ST <> "Y" Then

				' For an existing list, each batch number from 1 to OPKTRN whose file Dir cannot
				' find is passed to AdoPkFile, with a caption naming the order and the batch.
				For DrcIx = 1 To OPKTRN
					PKNO = Format(DrcIx, "##") + PINO
					If Trim(Dir(OPKDIR + PKNO + ".MDB")) = "" Then
						Text = "系統轉換  " + PINO + " 第  " + CStr(DrcIx) + " 批裝箱單 !!!!!!   "
						AdoPkFile()
					End If
				Next DrcIx

				' In add mode (Para "PKAD") the last batch is opened first to see whether it holds
				' any rows before a new batch is offered.
				If Para = "PKAD" Then

					CHKPKNO = Format(CDbl(PKTRN), "##") + PINO
					' Outside LOCAL and AZURE, a separate Jet OLE DB connection is opened with the
					' database password. Mdb21 already ends in ";", so the password clause follows
					' it correctly in the connection string. In LOCAL and AZURE, TempMdb and
					' TempsqlStr are filled before CheckDbConnecting, and the recordset then opens
					' on TempConn.
					If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
						Mdb21 = OPKDIR + CHKPKNO + ".MDB;"
						SqlString21 = "TABLE1"
						Conn21 = New ADODB.Connection
						Rs21 = New ADODB.RecordSet
                        Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb21 + "Jet OLEDB:Database Password=" + PSWD + ";")

						' A client-side cursor with Index set and option 512 (adCmdTableDirect)
						' opens TABLE1 as a table; RsOp21 "Y" records that Rs21 is open.
						Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseClient
						Rs21.Index = "ITMREC"
						Rs21.Open(SqlString21, Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
						RsOp21 = "Y"
					Else
						TempMdb = OPKDIR + CHKPKNO + ".MDB"
						TempsqlStr = "TABLE1"
						CheckDbConnecting()
						Rs21 = New ADODB.RecordSet
						Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseClient
						Rs21.Index = "ITMREC"
						Rs21.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
						RsOp21 = "Y"
					End If
					' When the last batch is empty, PKTRN stays on that batch, and Rs21 with its
					' connection stays open with RsOp21 still "Y".
					If Rs21.RecordCount = 0 Then

						MsgBox("您第 " & PKTRN & " 批的 PACKING LIST 根本沒有資料, 不需要做下一批的 PACKING LIST ! ")
						PKTRN = Format(CDbl(PKTRN), "##")

					Else

						' The batch has rows, so Rs21 is closed before asking. Conn21 is closed
						' only in the branch where it was opened here, and RsOp21 is set to "N".
						Rs21.Close()
						If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
							Conn21.Close()
						End If
						RsOp21 = "N"

						If Trim((Format(CDbl(PKTRN) + 1, "##"))) <> "1" Then

							' The user confirms that the current batch is finished before a new
							' one is started.
							CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", vbYesNo)

							' MsgBox returns 6 (vbYes) for Yes, which moves to the next batch; No
							' stays on the current one. Example: PKTRN "3" and Yes give "4", which
							' the checks further down still hold to 15.
							If CHK = 6 Then
								PKTRN = Format(CDbl(PKTRN) + 1, "##")
							Else
                                PKTRN = Format(CDbl(PKTRN), "##")
							End If

						Else
                            PKTRN = Format(CDbl(PKTRN), "##")
						End If

					End If
				Else

					' The user may pick another batch. Cancel or an empty entry returns "", which
					' closes the form at the check below; an entry that is not a number keeps the
					' default batch.
					Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"

					' The box shows the default batch; its position arguments are 2500 multiplied
					' by ScrRate and ScrRate2, which InputBox reads as twips.
					DefaultValue = PKTRN
					Title = "修改 PACKING LIST 資料表項目"
					Myvalue = InputBox(Message, Title, DefaultValue, CInt(ScrRate * 2500), CInt(ScrRate2 * 2500))
					PKTRN = Trim(Myvalue)
					If PKTRN <> "" And Not IsNumeric(PKTRN) Then PKTRN = DefaultValue
				End If
			Else
				' A brand-new list always starts at batch 1.
				PKTRN = "1"
			End If

            ' Hides and closes this form and shows EXPALL; no batch file is opened on this path.
            If Trim(PKTRN) = "" Then
                Visible = False
                Me.Close()
                EXPALL.Show()
            Else

                ' Batches must follow on, so the chosen number may be at most one past the last
                ' existing file. Example: NewPkTrn 2 and an entry of 5 fall back to "2", while an
                ' entry of 3 is kept. The 15 check runs only when the first test passes, for
                ' example NewPkTrn 15 with an entry of 16.
                If (CDbl(PKTRN) > NewPkTrn + 1) Or PKTRN = "" Then
                    MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                    PKTRN = Format(NewPkTrn, "##")
                ElseIf CDbl(PKTRN) > 15 Then
                    MsgBox("一張訂單做裝箱單最多只能做到 15 批, !!!! ")
                    PKTRN = Format(NewPkTrn, "##")
                End If

                ' PKNO now names the file of the chosen batch, and every read and write below goes
                ' to that file.
                PKNO = PKTRN & PINO

                ' The running totals start from zero so the walk below rebuilds them from the
                ' file's rows alone. PKRCN starts at 1 because ITMREC is renumbered from 1.
                PKRCN = 1
                TTNW = 0
                TTGW = 0
                TTMEA = 0
                TTPKG = 0
                LASTPKG = 0

                ' OLDNEW holds "BGN" only for the length of the CallPkMeaFile call and is cleared
                ' straight after it.
                OLDNEW = "BGN"
                CallPkMeaFile()
                OLDNEW = ""

                ' Sets the boxes Text40 to Text429 to 0. The per-unit sums below use CDbl on
                ' Text40 to Text417, so those boxes must hold numbers before the first addition.
                For FalgIdx1 = 0 To 29
                    Me.Controls("Text4" + CStr(FalgIdx1)).Text = 0
                Next

                ' Outside LOCAL and AZURE, Mdb1 and TblName are set and AdoPkFile is called every
                ' time before the file is opened; Conn1 is a new connection with the database
                ' password.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Mdb1 = OPKDIR + PKNO + ".MDB;"
                    TblName = "TABLE1"
                    AdoPkFile()
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection
                    Rs1 = New ADODB.RecordSet
                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")

					Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					Rs1.Index = "ITMREC"
					Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
					RsOp1 = "Y"
				Else
					' In LOCAL and AZURE, the batch file goes through AdoPkFile only when Dir
					' cannot find it, and the table then opens on TempConn.
					TempMdb = OPKDIR + PKNO + ".MDB"
					TempsqlStr = "TABLE1"
					If Trim(Dir(TempMdb)) = "" Then
						AdoPkFile()
					End If
					CheckDbConnecting()
					Rs1 = New ADODB.RecordSet
					Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					Rs1.Index = "ITMREC"
					Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
					RsOp1 = "Y"
					' When TABLE1 has a field count other than MPKZ, the recordset is closed and
					' RsOp1 set to "N". AdoPkFile is then called again, and the table is reopened
					' with the same cursor, index and options.
					If Rs1.Fields.Count <> MPKZ Then
						Text = "系統重改資料庫---裝箱單 "
						Rs1.Close()
						RsOp1 = "N"
						AdoPkFile()

						CheckDbConnecting()

						Rs1 = New ADODB.RecordSet
						Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
						Rs1.Index = "ITMREC"
						Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
						RsOp1 = "Y"
					End If
				End If

				' Each row of the batch is visited once, and the caption shows progress while the
				' totals are gathered.
				If Rs1.RecordCount > 0 Then

                    Rs1.MoveFirst()

                    Do Until Rs1.EOF

                        Text = "統計材積重量...."

                        ' After the loop, PkTailChr holds the PKTL of the last row read.
                        PkTailChr = Rs1.Fields("PKTL").Value

                        ' Zero weights and measurements are skipped, and all other values add into
                        ' TTNW, TTGW and TTMEA.
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If
                        ' A row with both carton numbers covers the range PK1 to PK2 inclusive.
                        ' Example: PK1 11 and PK2 15 add 5 cartons to TTPKG, set CTN1 to 5 and set
                        ' LASTPKG to 15. The labels then show the last box number and total count
                        ' with this row's item numbers.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                            Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                            LASTPKG = Rs1.Fields("PK2").Value
                            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG

                            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value

                        Else
                            ' A row with no PK2 but a PK1 counts as one carton. With neither
                            ' number, no carton is counted and CTN1 is left as stored.
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1
                                Rs1.Fields("CTN1").Value = 1
                                LASTPKG = Rs1.Fields("PK1").Value
                                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG

                                Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                                Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                                Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                                Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                                Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                            End If
                        End If
                        ' Units are compared as exact strings, so case and spelling must match a
                        ' listed form. Each group adds Q into its own total box and writes the
                        ' group's unit name beside it. Example: UNIT "PCS" with Q 120 adds 120 to
                        ' Text40 and sets Text430 to "PCS". A unit found in no list adds nothing.
                        If Rs1.Fields("UNIT").Value = "PC" Or
                           Rs1.Fields("UNIT").Value = "PCS" Or
                           Rs1.Fields("UNIT").Value = "PCE" Or
                           Rs1.Fields("UNIT").Value = "PIEZA" Or
                           Rs1.Fields("UNIT").Value = "PZA" Then
                            Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                            Text430.Text = "PCS"
                        End If
                        If Rs1.Fields("UNIT").Value = "SETS" Or
                           Rs1.Fields("UNIT").Value = "SET" Or
                           Rs1.Fields("UNIT").Value = "JGO" Or
                           Rs1.Fields("UNIT").Value = "JUEGO" Or
                           Rs1.Fields("UNIT").Value = "JGO." Or
                           Rs1.Fields("UNIT").Value = "JGOS" Or
                           Rs1.Fields("UNIT").Value = "JGOS." Then
                            Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                            Text431.Text = "SETS"
                        End If
                        If Rs1.Fields("UNIT").Value = "KIT" Or
                           Rs1.Fields("UNIT").Value = "KITS" Then
                            Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                            Text432.Text = "KITS"
                        End If
                        If Rs1.Fields("UNIT").Value = "UNITS" Or
                           Rs1.Fields("UNIT").Value = "UNIT" Or
                           Rs1.Fields("UNIT").Value = "UNT" Or
                           Rs1.Fields("UNIT").Value = "UNTS" Or
                           Rs1.Fields("UNIT").Value = "UNTS" Or
                           Rs1.Fields("UNIT").Value = "UNID" Or
                           Rs1.Fields("UNIT").Value = "UNIDS" Or
                           Rs1.Fields("UNIT").Value = "UNDS" Or
                           Rs1.Fields("UNIT").Value = "UND" Then
                            Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                            Text433.Text = "UNITS"
                        End If

                        If Rs1.Fields("UNIT").Value = "ROLL" Or
                           Rs1.Fields("UNIT").Value = "ROLLS" Or
                           Rs1.Fields("UNIT").Value = "ROL" Or
                           Rs1.Fields("UNIT").Value = "ROLS" Or
                           Rs1.Fields("UNIT").Value = "ROLS." Then
                            Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                            Text434.Text = "ROLLS"
                        End If

                        If Rs1.Fields("UNIT").Value = "METER" Or
                           Rs1.Fields("UNIT").Value = "METRS" Or
                           Rs1.Fields("UNIT").Value = "METR" Or
                           Rs1.Fields("UNIT").Value = "MTRS" Or
                           Rs1.Fields("UNIT").Value = "MTR" Or
                           Rs1.Fields("UNIT").Value = "MTR." Or
                           Rs1.Fields("UNIT").Value = "MTRS." Then
                            Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                            Text435.Text = "METER"
                        End If

                        If Rs1.Fields("UNIT").Value = "KGS" Or
                           Rs1.Fields("UNIT").Value = "KG" Or
                           Rs1.Fields("UNIT").Value = "KGM" Then
                            Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                            Text436.Text = "KGS"
                        End If

                        If Rs1.Fields("UNIT").Value = "GROSS" Or
                           Rs1.Fields("UNIT").Value = "GR" Or
                           Rs1.Fields("UNIT").Value = "GRS" Or
                           Rs1.Fields("UNIT").Value = "GRO" Or
                           Rs1.Fields("UNIT").Value = "GROS" Or
                           Rs1.Fields("UNIT").Value = "GRO." Or
                           Rs1.Fields("UNIT").Value = "GROS." Then
                            Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                            Text437.Text = "GROSS"
                        End If

                        If Rs1.Fields("UNIT").Value = "DOZEN" Or
                           Rs1.Fields("UNIT").Value = "DOZ" Or
                           Rs1.Fields("UNIT").Value = "DZN" Or
                           Rs1.Fields("UNIT").Value = "DZNS" Or
                           Rs1.Fields("UNIT").Value = "DOZS" Or
                           Rs1.Fields("UNIT").Value = "DOZN" Or
                           Rs1.Fields("UNIT").Value = "DOZNS" Then
                            Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                            Text438.Text = "DOZEN"
                        End If

                        If Rs1.Fields("UNIT").Value = "BOX" Or
                           Rs1.Fields("UNIT").Value = "BOXS" Or
                           Rs1.Fields("UNIT").Value = "BOXES" Then
                            Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                            Text439.Text = "BOXES"
                        End If

                        If Rs1.Fields("UNIT").Value = "BAG" Or
                           Rs1.Fields("UNIT").Value = "BAGS" Then
                            Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                            Text440.Text = "BAGS"
                        End If

                        If Rs1.Fields("UNIT").Value = "PAIR" Or
                           Rs1.Fields("UNIT").Value = "PAIRS" Or
                           Rs1.Fields("UNIT").Value = "PR" Or
                           Rs1.Fields("UNIT").Value = "PRS" Or
                           Rs1.Fields("UNIT").Value = "PAR" Or
                           Rs1.Fields("UNIT").Value = "PARS" Or
                           Rs1.Fields("UNIT").Value = "NPRS" Or
                           Rs1.Fields("UNIT").Value = "NPR" Then
                            Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                            Text441.Text = "PAIRS"
                        End If

                        If Rs1.Fields("UNIT").Value = "CARD" Or
                           Rs1.Fields("UNIT").Value = "CARDS" Or
                           Rs1.Fields("UNIT").Value = "CAD" Or
                           Rs1.Fields("UNIT").Value = "CADS" Or
                           Rs1.Fields("UNIT").Value = "CRD" Or
                           Rs1.Fields("UNIT").Value = "CRDS" Or
                           Rs1.Fields("UNIT").Value = "CRD." Then
                            Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                            Text442.Text = "CARDS"
                        End If

                        If Rs1.Fields("UNIT").Value = "FEET" Or
                           Rs1.Fields("UNIT").Value = "FOOT" Or
                           Rs1.Fields("UNIT").Value = "FET" Or
                           Rs1.Fields("UNIT").Value = "FETS" Or
                           Rs1.Fields("UNIT").Value = "FT" Or
                           Rs1.Fields("UNIT").Value = "FTS" Or
                           Rs1.Fields("UNIT").Value = "FT." Or
                           Rs1.Fields("UNIT").Value = "FTS." Or
                           Rs1.Fields("UNIT").Value = "FOT" Or
                           Rs1.Fields("UNIT").Value = "FOTS" Then
                            Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                            Text443.Text = "FEET"
                        End If

                        If Rs1.Fields("UNIT").Value = "POUND" Or
                           Rs1.Fields("UNIT").Value = "PNDS" Or
                           Rs1.Fields("UNIT").Value = "LBR" Or
                           Rs1.Fields("UNIT").Value = "LBRS" Or
                           Rs1.Fields("UNIT").Value = "LBS" Then
                            Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                            Text444.Text = "POUND"
                        End If

                        If Rs1.Fields("UNIT").Value = "CAN" Or
                           Rs1.Fields("UNIT").Value = "CANS" Then
                            Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                            Text445.Text = "CANS"
                        End If

                        If Rs1.Fields("UNIT").Value = "NOS" Or
                           Rs1.Fields("UNIT").Value = "NOS." Then
                            Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                            Text446.Text = "NOS"
                        End If


                        ' Roll units also set Text417 to 0 and clear Text447; their quantity was
                        ' already added to Text44 above.
                        If Rs1.Fields("UNIT").Value = "ROLL" Or
                           Rs1.Fields("UNIT").Value = "ROLLS" Or
                           Rs1.Fields("UNIT").Value = "ROLLO" Or
                           Rs1.Fields("UNIT").Value = "ROLS" Or
                           Rs1.Fields("UNIT").Value = "ROL" Then
                            Text417.Text = 0
                            Text447.Text = ""
                        End If

                        ' ITMREC is rewritten as the row's position in this walk (1, 2, 3 and so
                        ' on), and Update saves it together with the CTN1 set above.
                        Rs1.Fields("ITMREC").Value = PKRCN
                        Rs1.Update()

                        ' Rows with an order number are mirrored into Rs18. The order and delivery
                        ' dates come from Rs2 through the PINUMBER index; if the order is not
                        ' found, both fall back to #12/30/1899#, the zero date of OLE Automation
                        ' dates. Each lookup table is requeried and given its index before Seek.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF <> True Then
                                ODDTE = Rs2.Fields("ODRDTE").Value
                                DLDTE = Rs2.Fields("DELDTE").Value
                            Else
                                ODDTE = #12/30/1899#
                                DLDTE = #12/30/1899#
                            End If
                            Rs18.Requery()
                            Rs18.Index = "PINO"
                            Rs18.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            ' A new Rs18 row is added only when the order is missing. Every field
                            ' is first filled and saved, with "" for type 202 (adVarWChar) and 0
                            ' otherwise, so no field stays Null. The key, department and dates are
                            ' then set and saved.
                            If Rs18.EOF = True Then
                                Rs18.AddNew()
                                For Ipkidx4 = 0 To (Rs18.Fields.Count - 1)
                                    If Rs18.Fields(Ipkidx4).Type = 202 Then
                                        Rs18.Fields(Ipkidx4).Value = ""
                                    Else
                                        Rs18.Fields(Ipkidx4).Value = 0
                                    End If
                                Next
                                Rs18.Update()
                                Rs18.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                                Rs18.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                                Rs18.Fields("ODRDTE").Value = ODDTE
                                Rs18.Fields("DELDTE").Value = DLDTE
                                Rs18.Update()
                            End If
                        End If

                        ' Rows with both an order number and a factory code add into Rs15, which
                        ' keeps one row per factory and order. The factory's short name comes from
                        ' Rs16 by CODE and is blank when no match is found.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Trim(Rs1.Fields("FCTY").Value) <> "" Then
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF <> True Then
                                ODDTE = Rs2.Fields("ODRDTE").Value
                                DLDTE = Rs2.Fields("DELDTE").Value
                            Else
                                ODDTE = #12/30/1899#
                                DLDTE = #12/30/1899#
                            End If
                            Rs16.Requery()
                            Rs16.Index = "CODE"
                            Rs16.Seek(Rs1.Fields("FCTY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs16.EOF <> True Then
                                FASNME = Rs16.Fields("SNME").Value
                            Else
                                FASNME = ""
                            End If
                            Rs15.Requery()
                            Rs15.Index = "FCTYPINO"
                            ' FCTYPINO is a two-part index, so Seek takes an array holding the
                            ' factory code and then the order number.
                            Rs15.Seek(New Object() {Rs1.Fields("FCTY").Value, Rs1.Fields("PIODNB").Value}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs15.EOF = True Then
                                ' A new factory-and-order row is filled in the same way as the
                                ' Rs18 row, then takes this row's cartons, measurement, gross
                                ' weight and amount. Example: QUP 2.5 and Q 100 give SUBAMT 250.
                                Rs15.AddNew()
                                For Ipkidx5 = 0 To (Rs15.Fields.Count - 1)
                                    If Rs15.Fields(Ipkidx5).Type = 202 Then
                                        Rs15.Fields(Ipkidx5).Value = ""
                                    Else
                                        Rs15.Fields(Ipkidx5).Value = 0
                                    End If
                                Next
                                Rs15.Update()
                                Rs15.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
                                Rs15.Fields("SNME").Value = FASNME
                                Rs15.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                                Rs15.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                                Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value
                                Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value
                                Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value
                                Rs15.Fields("SUBAMT").Value = Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value
                                Rs15.Fields("ODRDTE").Value = ODDTE
                                Rs15.Fields("DELDTE").Value = DLDTE
                                Rs15.Update()
                            Else
                                ' Null fields of a found row are first set to "" or 0 and saved,
                                ' so the additions below work on numbers.
                                For Ipkidx5 = 0 To (Rs15.Fields.Count - 1)
                                    If IsDBNull(Rs15.Fields(Ipkidx5).Value) = True Then
                                        If Rs15.Fields(Ipkidx5).Type = 202 Then
                                            Rs15.Fields(Ipkidx5).Value = ""
                                        Else
                                            Rs15.Fields(Ipkidx5).Value = 0
                                        End If
                                        Rs15.Update()
                                    End If
                                Next
                                ' The factory subtotals are only added to here. They start from
                                ' nothing on each run, because CallPkMeaFile above (OLDNEW "BGN")
                                ' makes the summary file anew before this loop.
                                Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value + Rs15.Fields("SUBPKG").Value
                                Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value + Rs15.Fields("SUBMEA").Value
                                Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value + Rs15.Fields("SUBTGW").Value
                                Rs15.Fields("SUBAMT").Value = Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value + Rs15.Fields("SUBAMT").Value
                                Rs15.Fields("ODRDTE").Value = ODDTE
                                Rs15.Fields("DELDTE").Value = DLDTE
                                Rs15.Update()
                            End If
                        End If

                        ' PKRCN moves on with the cursor, so the next row gets the next ITMREC.
                        PKRCN = PKRCN + 1
                        Rs1.MoveNext()
                    Loop

                    ' PKCHG is set to "1" only when the batch held rows.
                    PKCHG = "1"

                Else
                    ' An empty batch shows 0 / 0 from the reset totals, with blank item labels.
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG

                    Label1101.Text = "原廠編號: "
                    Label1102.Text = "公司編號: "
                    Label1103.Text = "工廠編號: "
                    Label1104.Text = "客戶編號: "
                    Label1105.Text = "客戶編號: "
                End If
                ' Add mode reads the order file and goes on to PiNbrChs.
                If Para = "PKAD" Then
                    CallPiFileOnly()
                    PiNbrChs()
                End If
                ' The PKAM, PKDL and PKIN modes also read the order file. An empty batch switches
                ' to add mode; otherwise the AM mode fields are set and PkItemChoose takes over.
                ' Rs1 is read here after the walk, so it must still be open at this point.
                If Para = "PKAM" Or Para = "PKDL" Or Para = "PKIN" Then
                    CallPiFileOnly()
                    If Rs1.RecordCount = 0 Then
                        MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!")
                        Para = "PKAD"
                        PiNbrChs()
                    Else
                        Para2 = "AM"
                        OperMode = "AM"
                        BeginShow = "Y"
                        TxtR1Show = "PKAM"
                        PkItemChoose()
                    End If
                End If
            End If
        End If

    End Sub
End Class
