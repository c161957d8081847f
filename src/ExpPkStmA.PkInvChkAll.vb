' Rebuilds a packing list's derived figures and posts its shipped quantities back to the order
' records, in two passes over Rs1 walked in PIODNB order. The first pass recomputes each active
' row's quantity, weights, volume and carton count, and zeroes the shipped quantity (PSHQTY) of
' the matching Rs3 and Rs4 lines and this PKNO's BQ slot. The second pass adds each row's quantity
' back into Rs3, Rs4 and the per-unit totals in Rs8, and sums TTNW, TTGW, TTMEA and TTPKG. Rs3 is
' closed and reopened whenever the order number or the department directory changes; OPINO2,
' OPINO, NewPiDir and ODBGN carry that state across rows and between the passes. A row that points
' past the end of its order aborts the run, closes the form and returns to EXPALL.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 is used here without being opened, so it has to be open before this is called; every
    ''' exit path (abort, normal finish, empty batch) ends with CloseRsConn.
    ''' </summary>
    Sub PkInvChkAll()
        ' CC is the abort flag. It becomes "STOP" when a packing row references an order line
        ' beyond the end of its order file, and it is checked right after the first pass.
        CC = ""
        ' Rs6 supplies the unit-to-CUNIT lookup used in the first pass, and Rs8 collects per-unit
        ' quantity totals in the second pass.
        OpenRs6()
        OpenRs8()
        '輸出內用檔案
        OpenRs3()
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        MTN = "Y"
        '採購單補欄位內容
        Me.Text = " *********  系統開啟檔案 [4] ************"
        OpenRs4()
        ' The totals are cleared here and only accumulated in the second pass, so a run aborted in
        ' the first pass never adds to them.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' ODBGN switches to "N" when the first pass reopens Rs3 for another order; the block after
        ' the first pass uses it to decide whether Rs3 must be reopened for OPINO before the
        ' second pass.
        ODBGN = "Y"

        If Rs1.RecordCount > 0 Then
            ' Requery plus the PIODNB index keep the rows of one order together. Consecutive rows
            ' therefore share the open Rs3, which is reopened only when the order number or the
            ' directory changes.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            ' PkIdx drives both ten-slot PK/BQ loops. Setting it to 11 inside a loop ends that
            ' loop, because Next then steps it past the upper bound of 10.
            Dim PkIdx As Double
            Do Until Rs1.EOF
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD keeps this row's ITMREC only for the error message shown when its order line
                ' cannot be found.
                DD = Rs1.Fields("ITMREC").Value
                ' Rows without an order number, or marked "*" in OTR1, are skipped entirely: no
                ' figures are recomputed and no Update is issued for them.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then
                    '組主檔
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        ' When OTR5 is null or blank, the department falls back to DptChoose and
                        ' is written back at once, so the second pass and later runs read the
                        ' stored code.
                        If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                    End If
                    ' A positive PK2 means a carton range PK1..PK2, and every total is the
                    ' per-carton value times the carton count. Example: PK1 = 5, PK2 = 8, SQ = 12,
                    ' NW = 3.456 gives 4 cartons, Q = 48 and TNW = 13.82 (13.824 rounded to two
                    ' places).
                    If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                        Rs1.Fields("S2").Value = "-"
                        Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                        Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                        ' FRTCAC "2" keeps volume at four decimals, otherwise two. MEA is rounded
                        ' before multiplying, so MEA = 0.12347 over 4 cartons gives TMEA 0.494
                        ' (0.1235 × 4) under "2" and 0.48 (0.12 × 4) otherwise.
                        If FRTCAC = "2" Then
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If
                        ' CTN1 stores the same carton count used as the multiplier above.
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Update()
                    Else
                        ' Without a range the row is a single line: the per-carton figures are
                        ' copied as they stand, and CTN1 is 1 only when PK1 holds a positive
                        ' carton number, else 0.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                        If Not IsDBNull(Rs1.Fields("PK1").Value) AndAlso Rs1.Fields("PK1").Value > 0 Then
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                        Rs1.Update()
                    End If
                    ' PiRec is the row's RCN. It is looked up against Rs3's ITMREC index below
                    ' and, together with PINO, against Rs4's PINOSRCN index.
                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    PiRec = Rs1.Fields("RCN").Value
                    ' Department codes "1" to "10" each select their own DistDir1..DistDir10. Any
                    ' other code, including the "0" forced for GoVer "SIN", falls through to
                    ' DistDir. Example: OTR5 = "10" gives DistDir10, OTR5 = "11" gives DistDir.
                    If Trim(DEPTCODE) = "2" Then
                        DEPTDIR = DistDir2
                    Else
                        If Trim(DEPTCODE) = "3" Then
                            DEPTDIR = DistDir3
                        Else
                            If Trim(DEPTCODE) = "4" Then
                                DEPTDIR = DistDir4
                            Else
                                If Trim(DEPTCODE) = "5" Then
                                    DEPTDIR = DistDir5
                                Else
                                    If Trim(DEPTCODE) = "6" Then
                                        DEPTDIR = DistDir6
                                    Else
                                        If Trim(DEPTCODE) = "7" Then
                                            DEPTDIR = DistDir7
                                        Else
                                            If Trim(DEPTCODE) = "8" Then
                                                DEPTDIR = DistDir8
                                            Else
                                                If Trim(DEPTCODE) = "9" Then
                                                    DEPTDIR = DistDir9
                                                Else
                                                    If Trim(DEPTCODE) = "10" Then
                                                        DEPTDIR = DistDir10
                                                    Else
                                                        If Trim(DEPTCODE) = "1" Then
                                                            DEPTDIR = DistDir1
                                                        Else
                                                            DEPTDIR = DistDir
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
                    ' The first pass tests against OPINO2, kept apart from the OPINO used by the
                    ' second pass. Rs3 is closed with its connection first, and NewPiDir, OPINO2
                    ' and the RsOp3 flag are all set before OpenRs3 runs again.
                    If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ODBGN = "N"

                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        OpenRs3()
                    End If
                    Me.Text = " *********  系統開啟檔案 [3] ************"
                    ' Rs3 is requeried and its ITMREC index set on every row, because it may have
                    ' just been reopened and Seek needs that index active.
                    Rs3.Requery()
                    Rs3.Index = "ITMREC"
                    Rs3.Seek(PiRec)
                    ' A found order line is reset so the second pass can re-add this list's
                    ' quantities. PSHQTY goes to 0 and PKNO is cleared, and a blank unit defaults
                    ' to PCS/PCE.
                    If Not Rs3.EOF Then
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        ' A blank CUNIT inherits UNIT; it can still be replaced by the Rs6 lookup
                        ' further down.
                        If Trim(Rs3.Fields("CUNIT").Value) = "" Then
                            Rs3.Fields("CUNIT").Value = Rs3.Fields("UNIT").Value
                        End If
                        ' A UPBRANCH of 0 is filled from QUP. The same default is applied again in
                        ' the second pass, and the value is later copied into Rs1 and Rs4.
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If
                        '==== HK 要加出貨單號及ASON單號
                        If CaseType = "RT" Then
                            ' In the RT case, blank CBCNBR and CODENBR are filled from NBR and
                            ' PINBR, so the copy into Rs1 below carries them.
                            If Trim(Rs3.Fields("CBCNBR").Value) = "" Then
                                Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                            End If
                            If Trim(Rs3.Fields("CODENBR").Value) = "" Then
                                Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                            End If
                        End If
                        Rs3.Update()
                        ' Finds the PKxx slot holding this packing number and zeroes its BQxx
                        ' quantity, leaving the slot's packing number in place for the second pass
                        ' to add into. Only the first matching slot is reset, and with PIQT "CMB"
                        ' no slot is touched.
                        For PkIdx = 1 To 10
                            ' Format(PkIdx, "00") produces the two-digit suffix, so the loop
                            ' addresses PK01/BQ01 through PK10/BQ10.
                            OTEXPN = "PK" & Format(PkIdx, "00")
                            BB = "BQ" & Format(PkIdx, "00")
                            ' Null or blank slots are passed over in this reset pass; only the
                            ' second pass claims them.
                            If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO And PIQT <> "CMB" Then
                                    Rs3.Fields(BB).Value = 0
                                    PkIdx = 11
                                End If
                            End If
                        Next PkIdx
                        Rs3.Update()
                        ' Rs4's line for this order and RCN also has its PSHQTY zeroed. When no
                        ' such line exists nothing is created here; the second pass adds it.
                        Rs4.Requery()
                        Rs4.Index = "PINOSRCN"
                        Rs4.Seek(New Object() {Trim(PINO), PiRec})
                        If Not Rs4.EOF Then
                            Rs4.Fields("PSHQTY").Value = 0
                            Rs4.Update()
                        End If
                        ' CUNIT is finally taken from the Rs6 unit table when UNIT has an entry
                        ' there, overriding the defaults set above.
                        MU = Rs3.Fields("UNIT").Value
                        Rs6.Requery()
                        Rs6.Index = "UNIT"
                        Rs6.Seek(MU)
                        If Not Rs6.EOF Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If
                    Else
                        ' A missed Seek is fatal only when RCN lies past Rs3's record count;
                        ' otherwise PiRec is set to 0 and the row simply gets no order details.
                        ' Example: with 20 records, PiRec = 25 stops the run, while PiRec = 7 not
                        ' found just clears PiRec.
                        If PiRec > Rs3.RecordCount Then
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            ' Exit Do leaves Rs1 on this row and skips its Update, and CC = "STOP"
                            ' sends control to the shutdown branch after the loop.
                            CC = "STOP"
                            PiRec = 0
                            Exit Do
                        Else
                            PiRec = 0
                        End If
                    End If
                    ' PINO comes from a non-blank PIODNB in this pass, so the copy below depends
                    ' on PiRec alone.
                    If Trim(PINO) = "" Then
                    Else
                        ' A non-zero PiRec means Rs3 is positioned on the order line, so its
                        ' descriptive, unit and price fields are copied onto the packing row.
                        If PiRec <> 0 Then
                            Rs1.Fields("CSREC").Value = Rs3.Fields("CSREC").Value
                            Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value
                            Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                            Rs1.Fields("PINBR").Value = Rs3.Fields("PINBR").Value
                            Rs1.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value
                            Rs1.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value

                            Rs1.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value
                            Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                            Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                            Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                            Rs1.Fields("CODEMDL").Value = Rs3.Fields("CODEMDL").Value
                            Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value
                            Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                            Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                            Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                            Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                            Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                            Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                            Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                            Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                            Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                            Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value

                            Rs1.Fields("DESP1").Value = Rs3.Fields("DESP1").Value
                            Rs1.Fields("DESP2").Value = Rs3.Fields("DESP2").Value
                            Rs1.Fields("DESP3").Value = Rs3.Fields("DESP3").Value
                            Rs1.Fields("DESP4").Value = Rs3.Fields("DESP4").Value
                            Rs1.Fields("DESP5").Value = Rs3.Fields("DESP5").Value
                            Rs1.Fields("DESP6").Value = Rs3.Fields("DESP6").Value
                            Rs1.Fields("DESP7").Value = Rs3.Fields("DESP7").Value
                            Rs1.Fields("DESP8").Value = Rs3.Fields("DESP8").Value
                            Rs1.Fields("DESP9").Value = Rs3.Fields("DESP9").Value
                            Rs1.Fields("DESP10").Value = Rs3.Fields("DESP10").Value

                            Rs1.Fields("DESC1").Value = Rs3.Fields("DESC1").Value
                            Rs1.Fields("DESC2").Value = Rs3.Fields("DESC2").Value
                            Rs1.Fields("DESC3").Value = Rs3.Fields("DESC3").Value
                            Rs1.Fields("DESC4").Value = Rs3.Fields("DESC4").Value
                            Rs1.Fields("DESC5").Value = Rs3.Fields("DESC5").Value
                            Rs1.Fields("DESC6").Value = Rs3.Fields("DESC6").Value
                            Rs1.Fields("DESC7").Value = Rs3.Fields("DESC7").Value
                            Rs1.Fields("DESC8").Value = Rs3.Fields("DESC8").Value
                            Rs1.Fields("DESC9").Value = Rs3.Fields("DESC9").Value
                            Rs1.Fields("DESC10").Value = Rs3.Fields("DESC10").Value

                            Rs1.Fields("DESE1").Value = Rs3.Fields("DESE1").Value
                            Rs1.Fields("DESE2").Value = Rs3.Fields("DESE2").Value
                            Rs1.Fields("DESE3").Value = Rs3.Fields("DESE3").Value
                            Rs1.Fields("DESE4").Value = Rs3.Fields("DESE4").Value
                            Rs1.Fields("DESE5").Value = Rs3.Fields("DESE5").Value
                            Rs1.Fields("DESE6").Value = Rs3.Fields("DESE6").Value
                            Rs1.Fields("DESE7").Value = Rs3.Fields("DESE7").Value
                            Rs1.Fields("DESE8").Value = Rs3.Fields("DESE8").Value
                            Rs1.Fields("DESE9").Value = Rs3.Fields("DESE9").Value
                            Rs1.Fields("DESE10").Value = Rs3.Fields("DESE10").Value
                            Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                            Rs1.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value
                            Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                            Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                            Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value
                            Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                            Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                            '  Hong Kong case  add sason1 to L/C
                            If CaseType = "HKS" Then
                                ' For HKS, UPBRANCH defaults to QUP when null or 0, but it is
                                ' overwritten from Rs3's UPBRANCH whenever SASONBR is present. A
                                ' null SASONBR blanks SASONBR, SDES1 and SDES2 instead.
                                If IsDBNull(Rs1.Fields("UPBRANCH").Value) OrElse Rs1.Fields("UPBRANCH").Value = 0 Then
                                    Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If
                                If IsDBNull(Rs3.Fields("SASONBR").Value) Then
                                    Rs1.Fields("SASONBR").Value = ""
                                    Rs1.Fields("SDES1").Value = ""
                                    Rs1.Fields("SDES2").Value = ""
                                Else
                                    Rs1.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                    Rs1.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                    Rs1.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                    Rs1.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                End If
                            End If

                        End If
                    End If
                    ' Rs1 is updated for every active row, whether or not the order line was
                    ' found, which saves the recomputed totals and any copied fields.
                    Rs1.Update()
                End If
                Rs1.MoveNext()
            Loop
            '   end inv
            If CC = "STOP" Then
                ' Abort path: Rs1, Rs3 and Rs2 are closed with their connections and their RsOp
                ' flags set to "N" before CloseRsConn. The form then closes and EXPALL is shown
                ' again.
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"

                Rs3.Close()
                Conn3.Close()
                RsOp3 = "N"

                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"


                Call CloseRsConn()
                Me.Close()

                EXPALL.Show()
            Else
                ' If the first pass moved Rs3 to another order, Rs3 is reopened for OPINO with
                ' NewPiDir restored from OldPiDir, so the second pass's change test starts from
                ' the file it compares against.
                If ODBGN = "N" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    ODBGN = "Y"
                    PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If

                ' The second pass walks the same PIODNB order and adds quantities back into the
                ' records the first pass zeroed.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                    If Rs1.Fields("OTR1").Value <> "*" Then
                        ' TEMPQ is this row's quantity. It is reused for Rs8, Rs3 PSHQTY, the BQ
                        ' slot and Rs4 PSHQTY, so all four grow by the same amount.
                        If Rs1.Fields("Q").Value <> 0 Then
                            TEMPQ = Rs1.Fields("Q").Value
                        Else
                            TEMPQ = 0
                        End If
                        ' The weight and volume totals add each row's TNW, TGW and TMEA as
                        ' computed in the first pass.
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If
                        ' Carton count: a range adds PK2 - PK1 + 1, a single PK1 adds 1, and no
                        ' carton adds nothing. Example: rows PK1 = 5/PK2 = 8, PK1 = 3/PK2 = 0 and
                        ' PK1 = 0 give TTPKG = 4 + 1 + 0 = 5.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1

                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1
                            End If
                        End If

                        ' Rs8 holds one record per UNIT. A new unit gets ITMREC = RecordCount + 1
                        ' and TEMPQ as UNITQ; an existing one has TEMPQ added to UNITQ.
                        MU = Rs1.Fields("UNIT").Value
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        Rs8.Seek(MU)
                        If Rs8.EOF Then
                            Rs8.AddNew()
                            Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                            Rs8.Fields("UNIT").Value = MU
                            Rs8.Fields("CUNIT").Value = Rs1.Fields("CUNIT").Value
                            Rs8.Fields("UNITQ").Value = TEMPQ
                            Rs8.Update()
                        Else
                            Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ
                            Rs8.Update()
                        End If

                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                ' Repeats the first pass's department resolution, so DEPTCODE and
                                ' DEPTDIR match the file the first pass used for this row.
                                If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If
                            ' OTR4 gives the shipping batch stored into BATCH of any new Rs4 line;
                            ' null or blank becomes 0.
                            If IsDBNull(Rs1.Fields("OTR4").Value) OrElse Trim(Rs1.Fields("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields("OTR4").Value
                            End If
                            PINO = Trim(Rs1.Fields("PIODNB").Value)
                            PiRec = Rs1.Fields("RCN").Value
                            If Trim(DEPTCODE) = "2" Then
                                DEPTDIR = DistDir2
                            Else
                                If Trim(DEPTCODE) = "3" Then
                                    DEPTDIR = DistDir3
                                Else
                                    If Trim(DEPTCODE) = "4" Then
                                        DEPTDIR = DistDir4
                                    Else
                                        If Trim(DEPTCODE) = "5" Then
                                            DEPTDIR = DistDir5
                                        Else
                                            If Trim(DEPTCODE) = "6" Then
                                                DEPTDIR = DistDir6
                                            Else
                                                If Trim(DEPTCODE) = "7" Then
                                                    DEPTDIR = DistDir7
                                                Else
                                                    If Trim(DEPTCODE) = "8" Then
                                                        DEPTDIR = DistDir8
                                                    Else
                                                        If Trim(DEPTCODE) = "9" Then
                                                            DEPTDIR = DistDir9
                                                        Else
                                                            If Trim(DEPTCODE) = "10" Then
                                                                DEPTDIR = DistDir10
                                                            Else
                                                                If Trim(DEPTCODE) = "1" Then
                                                                    DEPTDIR = DistDir1
                                                                Else
                                                                    DEPTDIR = DistDir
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
                            ' The comparison is against OPINO, which the block after the first
                            ' pass set to the order Rs3 was reopened for; ODBGN goes back to "Y"
                            ' on every switch here.
                            If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR
                                OPINO = Trim(PINO)

                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                OpenRs3()

                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Not Rs3.EOF Then
                                ' The found order line accumulates TEMPQ in PSHQTY and is stamped
                                ' with this packing number, its RCN in SRCN, and the order number.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ


                                Rs3.Fields("PKNO").Value = Trim(PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(PINO)
                                If Rs3.Fields("UPBRANCH").Value = 0 Then
                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If

                                Rs3.Update()
                                ' Slots are scanned from 01, and the scan stops at the first PKxx
                                ' equal to PKNO, which gets TEMPQ added to its BQxx, or at the
                                ' first empty PKxx, which is claimed with BQxx = TEMPQ. Example:
                                ' PK01 = "A", PK02 = "B", PK03 empty; PKNO "B" adds to BQ02 and
                                ' PKNO "C" takes PK03. With all ten slots holding other numbers,
                                ' nothing is recorded.
                                If PIQT <> "CMB" Then
                                    For PkIdx = 1 To 10
                                        OTEXPN = "PK" & Format(PkIdx, "00")
                                        BB = "BQ" & Format(PkIdx, "00")
                                        If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                PkIdx = 11
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            PkIdx = 11
                                        End If
                                    Next PkIdx
                                    ' TSHQTY is the sum of the ten BQ slots, so it reflects every
                                    ' packing number recorded against this order line, not only
                                    ' this one.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                    Rs3.Update()
                                End If
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value

                                    ' VOTP1 records the Rs4 outcome: "Y" when the line existed and
                                    ' got TEMPQ added, "N" when it must be created, and "X" when
                                    ' RCN is 0 and Rs4 is left alone.
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        Rs4.Requery()
                                        Rs4.Index = "PINOSRCN"
                                        Rs4.Seek(New Object() {Trim(PINO), PiRec})
                                        If Not Rs4.EOF Then
                                            Me.Text = " *********  系統開啟檔案 [4] ************"
                                            Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + TEMPQ
                                            Rs4.Update()
                                            VOTP1 = "Y"
                                        Else
                                            VOTP1 = "N"
                                        End If
                                    Else
                                        VOTP1 = "X"
                                    End If
                                Else
                                    VOTP1 = "Y"
                                End If
                                If VOTP1 = "N" Then
                                    ' A new Rs4 record is blanked field by field, wide-string
                                    ' fields to "" and all other types to 0. It is saved with
                                    ' ITMREC = RecordCount + 1 before the order line's fields are
                                    ' copied in, and the second Update saves those fields.
                                    Rs4.AddNew()
                                    'begin clear
                                    For i = 0 To Rs4.Fields.Count - 1
                                        If Rs4.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs4.Fields(i).Value = ""
                                        Else
                                            Rs4.Fields(i).Value = 0
                                        End If
                                    Next i
                                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                    Rs4.Update()
                                    Rs4.Fields("CSREC").Value = Rs3.Fields("CSREC").Value
                                    Rs4.Fields("NBR").Value = Rs3.Fields("NBR").Value
                                    Rs4.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                                    Rs4.Fields("PINBR").Value = Rs3.Fields("PINBR").Value
                                    Rs4.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value
                                    Rs4.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value

                                    Rs4.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value
                                    Rs4.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                                    Rs4.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                                    Rs4.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                                    Rs4.Fields("YEA").Value = Rs3.Fields("YEA").Value
                                    Rs4.Fields("DES1").Value = Rs3.Fields("DES1").Value
                                    Rs4.Fields("DES2").Value = Rs3.Fields("DES2").Value
                                    Rs4.Fields("DES3").Value = Rs3.Fields("DES3").Value
                                    Rs4.Fields("DES4").Value = Rs3.Fields("DES4").Value
                                    Rs4.Fields("DES5").Value = Rs3.Fields("DES5").Value
                                    Rs4.Fields("DES6").Value = Rs3.Fields("DES6").Value
                                    Rs4.Fields("DES7").Value = Rs3.Fields("DES7").Value
                                    Rs4.Fields("DES8").Value = Rs3.Fields("DES8").Value
                                    Rs4.Fields("DES9").Value = Rs3.Fields("DES9").Value
                                    Rs4.Fields("DES10").Value = Rs3.Fields("DES10").Value

                                    Rs4.Fields("DESP1").Value = Rs3.Fields("DESP1").Value
                                    Rs4.Fields("DESP2").Value = Rs3.Fields("DESP2").Value
                                    Rs4.Fields("DESP3").Value = Rs3.Fields("DESP3").Value
                                    Rs4.Fields("DESP4").Value = Rs3.Fields("DESP4").Value
                                    Rs4.Fields("DESP5").Value = Rs3.Fields("DESP5").Value
                                    Rs4.Fields("DESP6").Value = Rs3.Fields("DESP6").Value
                                    Rs4.Fields("DESP7").Value = Rs3.Fields("DESP7").Value
                                    Rs4.Fields("DESP8").Value = Rs3.Fields("DESP8").Value
                                    Rs4.Fields("DESP9").Value = Rs3.Fields("DESP9").Value
                                    Rs4.Fields("DESP10").Value = Rs3.Fields("DESP10").Value

                                    Rs4.Fields("DESC1").Value = Rs3.Fields("DESC1").Value
                                    Rs4.Fields("DESC2").Value = Rs3.Fields("DESC2").Value
                                    Rs4.Fields("DESC3").Value = Rs3.Fields("DESC3").Value
                                    Rs4.Fields("DESC4").Value = Rs3.Fields("DESC4").Value
                                    Rs4.Fields("DESC5").Value = Rs3.Fields("DESC5").Value
                                    Rs4.Fields("DESC6").Value = Rs3.Fields("DESC6").Value
                                    Rs4.Fields("DESC7").Value = Rs3.Fields("DESC7").Value
                                    Rs4.Fields("DESC8").Value = Rs3.Fields("DESC8").Value
                                    Rs4.Fields("DESC9").Value = Rs3.Fields("DESC9").Value
                                    Rs4.Fields("DESC10").Value = Rs3.Fields("DESC10").Value

                                    Rs4.Fields("DESE1").Value = Rs3.Fields("DESE1").Value
                                    Rs4.Fields("DESE2").Value = Rs3.Fields("DESE2").Value
                                    Rs4.Fields("DESE3").Value = Rs3.Fields("DESE3").Value
                                    Rs4.Fields("DESE4").Value = Rs3.Fields("DESE4").Value
                                    Rs4.Fields("DESE5").Value = Rs3.Fields("DESE5").Value
                                    Rs4.Fields("DESE6").Value = Rs3.Fields("DESE6").Value
                                    Rs4.Fields("DESE7").Value = Rs3.Fields("DESE7").Value
                                    Rs4.Fields("DESE8").Value = Rs3.Fields("DESE8").Value
                                    Rs4.Fields("DESE9").Value = Rs3.Fields("DESE9").Value
                                    Rs4.Fields("DESE10").Value = Rs3.Fields("DESE10").Value
                                    Rs4.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                                    Rs4.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value
                                    Rs4.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                                    Rs4.Fields("BRCN").Value = Rs3.Fields("BRCN").Value
                                    Rs4.Fields("BTL1").Value = Rs3.Fields("BTL1").Value
                                    Rs4.Fields("BTL2").Value = Rs3.Fields("BTL2").Value
                                    Rs4.Fields("ORCN").Value = Rs3.Fields("ORCN").Value
                                    Rs4.Fields("OTL1").Value = Rs3.Fields("OTL1").Value
                                    Rs4.Fields("OTL2").Value = Rs3.Fields("OTL2").Value
                                    ' In the RT case CCDE comes from the packing row's HSCODE and
                                    ' NCMNBR is copied; otherwise CCDE is taken from the order
                                    ' line.
                                    If CaseType = "RT" Then
                                        Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                        Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                    Else
                                        Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                    End If
                                    Rs4.Fields("FBND").Value = Rs3.Fields("FBND").Value
                                    Rs4.Fields("HSCODE").Value = Rs3.Fields("HSCODE").Value
                                    Rs4.Fields("SRCN").Value = Rs3.Fields("SRCN").Value
                                    Rs4.Fields("QTY").Value = Rs3.Fields("QTY").Value
                                    Rs4.Fields("ODRQ").Value = Rs3.Fields("ODRQ").Value
                                    Rs4.Fields("STK").Value = Rs3.Fields("STK").Value
                                    Rs4.Fields("PSTKQ").Value = Rs3.Fields("PSTKQ").Value
                                    Rs4.Fields("QNTY").Value = Rs3.Fields("QNTY").Value
                                    Rs4.Fields("PACK").Value = Rs3.Fields("PACK").Value
                                    Rs4.Fields("NW").Value = Rs3.Fields("NW").Value
                                    Rs4.Fields("GW").Value = Rs3.Fields("GW").Value
                                    Rs4.Fields("USD").Value = Rs3.Fields("USD").Value
                                    Rs4.Fields("OUP").Value = Rs3.Fields("OUP").Value
                                    Rs4.Fields("QUP").Value = Rs3.Fields("QUP").Value
                                    Rs4.Fields("UP").Value = Rs3.Fields("UP").Value
                                    Rs4.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                                    Rs4.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                                    Rs4.Fields("UPOTR").Value = Rs3.Fields("UPOTR").Value
                                    Rs4.Fields("UPUDR").Value = Rs3.Fields("UPUDR").Value

                                    Rs4.Fields("CST").Value = Rs3.Fields("CST").Value
                                    Rs4.Fields("PICST").Value = Rs3.Fields("PICST").Value
                                    Rs4.Fields("STKCST").Value = Rs3.Fields("STKCST").Value
                                    Rs4.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                                    Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                                    ' PSHQTY starts at TEMPQ for the new line, matching the amount
                                    ' just added to Rs3. BATCH takes SHPBTH and OTR5 takes the
                                    ' resolved department.
                                    Rs4.Fields("PSHQTY").Value = TEMPQ
                                    Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                    Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                    Rs4.Fields("BATCH").Value = SHPBTH
                                    Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                    Rs4.Fields("PINO").Value = PINO
                                    Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                    Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                    Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                    Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                    Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                    Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                    Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                    Rs4.Fields("OTR5").Value = DEPTCODE
                                    '  Hong Kong case  add sason1 to L/C
                                    Rs4.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                    Rs4.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                    Rs4.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                    Rs4.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                    Rs4.Fields("UPUDR").Value = Rs3.Fields("UPUDR").Value

                                    Rs4.Update()
                                End If
                            Else
                                ' The order line was not found, so clearing PINO and PiRec stops
                                ' the copy below for this row.
                                PINO = ""
                                PiRec = 0
                            End If
                        Else
                            ' With no order number the row gets the same clearing, so no order
                            ' details are copied.
                            PINO = ""
                            PiRec = 0
                        End If
                        '   desp1-10
                        ' 增加訂單號碼
                        Me.Text = " *********  系統開啟檔案 [4] ************"
                        ' Order details are copied onto the packing row only when both an order
                        ' number and a found line remain. Unlike the first pass, UPBRANCH defaults
                        ' from QUP for every case type, and for HKS the S fields and UPBRANCH are
                        ' copied unconditionally.
                        If Trim(PINO) <> "" And PiRec <> 0 Then
                            Rs1.Fields("CSREC").Value = Rs3.Fields("CSREC").Value
                            Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value
                            Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                            Rs1.Fields("PINBR").Value = Rs3.Fields("PINBR").Value
                            Rs1.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value
                            Rs1.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value

                            Rs1.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value
                            Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                            Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                            Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                            Rs1.Fields("CODEMDL").Value = Rs3.Fields("CODEMDL").Value
                            Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value
                            Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                            Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                            Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                            Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                            Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                            Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                            Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                            Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                            Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                            Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value

                            Rs1.Fields("DESP1").Value = Rs3.Fields("DESP1").Value
                            Rs1.Fields("DESP2").Value = Rs3.Fields("DESP2").Value
                            Rs1.Fields("DESP3").Value = Rs3.Fields("DESP3").Value
                            Rs1.Fields("DESP4").Value = Rs3.Fields("DESP4").Value
                            Rs1.Fields("DESP5").Value = Rs3.Fields("DESP5").Value
                            Rs1.Fields("DESP6").Value = Rs3.Fields("DESP6").Value
                            Rs1.Fields("DESP7").Value = Rs3.Fields("DESP7").Value
                            Rs1.Fields("DESP8").Value = Rs3.Fields("DESP8").Value
                            Rs1.Fields("DESP9").Value = Rs3.Fields("DESP9").Value
                            Rs1.Fields("DESP10").Value = Rs3.Fields("DESP10").Value

                            Rs1.Fields("DESC1").Value = Rs3.Fields("DESC1").Value
                            Rs1.Fields("DESC2").Value = Rs3.Fields("DESC2").Value
                            Rs1.Fields("DESC3").Value = Rs3.Fields("DESC3").Value
                            Rs1.Fields("DESC4").Value = Rs3.Fields("DESC4").Value
                            Rs1.Fields("DESC5").Value = Rs3.Fields("DESC5").Value
                            Rs1.Fields("DESC6").Value = Rs3.Fields("DESC6").Value
                            Rs1.Fields("DESC7").Value = Rs3.Fields("DESC7").Value
                            Rs1.Fields("DESC8").Value = Rs3.Fields("DESC8").Value
                            Rs1.Fields("DESC9").Value = Rs3.Fields("DESC9").Value
                            Rs1.Fields("DESC10").Value = Rs3.Fields("DESC10").Value

                            Rs1.Fields("DESE1").Value = Rs3.Fields("DESE1").Value
                            Rs1.Fields("DESE2").Value = Rs3.Fields("DESE2").Value
                            Rs1.Fields("DESE3").Value = Rs3.Fields("DESE3").Value
                            Rs1.Fields("DESE4").Value = Rs3.Fields("DESE4").Value
                            Rs1.Fields("DESE5").Value = Rs3.Fields("DESE5").Value
                            Rs1.Fields("DESE6").Value = Rs3.Fields("DESE6").Value
                            Rs1.Fields("DESE7").Value = Rs3.Fields("DESE7").Value
                            Rs1.Fields("DESE8").Value = Rs3.Fields("DESE8").Value
                            Rs1.Fields("DESE9").Value = Rs3.Fields("DESE9").Value
                            Rs1.Fields("DESE10").Value = Rs3.Fields("DESE10").Value
                            Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                            Rs1.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value
                            Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                            Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value
                            Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                            Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) OrElse Rs1.Fields("UPBRANCH").Value = 0 Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            '  Hong Kong case  add sason1 to L/C
                            If CaseType = "HKS" Then
                                Rs1.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                Rs1.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                Rs1.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                            End If
                        End If
                        ' The row is saved whether or not details were copied, which also keeps
                        ' any OTR5 written above.
                        Rs1.Update()
                    End If


                    Rs1.MoveNext()

                Loop
                ' After the second pass, PINO is restored from PPINO, and the OPERATE and SHIPPING
                ' directories, with their PI-FILE and PKG-FILE subfolders, are rebuilt from
                ' DistDir before everything is closed.
                PINO = Trim(PPINO)
                OperDir = DistDir & "OPERATE\"
                PkDir = DistDir & "SHIPPING\"
                OPIDIR = DistDir & "OPERATE\PI-FILE\"
                OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
                Call CloseRsConn()
            End If
        Else
            ' Empty Rs1: the user is told that nothing was shipped in this batch, everything is
            ' closed, Cmd0Trn is set to "2", and control returns to EXPALL.
            MsgBox("此批沒有出任何貨 !!!!")

            Call CloseRsConn()
            Me.Close()
            Cmd0Trn = "2"
            EXPALL.Show()
        End If
    End Sub

End Class
