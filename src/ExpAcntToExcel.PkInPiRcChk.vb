' Reconciles one packing list, read from Rs1, against its order rows in Rs3 and, for the CAC and
' PAY forms, against shipment rows in Rs4, then hands control to AcntCac. The work runs as two
' passes over Rs1 in PIODNB order. The first pass fills derived fields on each packing row, copies
' descriptive data from the matching order row, and zeroes that order row's shipped quantity and
' this packing number's batch slot. The second pass adds each row's quantity back, records it in a
' PK/BQ slot, totals the slots, and adds or increments the matching Rs4 row. Both passes share
' class-level state (PKNO, PINO, OPINO, OPINO2, DEPTDIR, NewPiDir, OldPiDir and the RsOp3/RsOp4
' open flags), and Rs3 is closed and reopened through OpenRs3 when the order number or department
' directory changes. Rs1 and Conn1 must already be open on entry, and each early exit calls
' CloseRsConn and returns to EXPALL.
Imports ADODB
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' PRTFORM selects the path: ADVFA skips all reconciliation, and any other form runs both
    ''' passes, with Rs4 work added only for CAC and PAY.
    ''' </summary>
    Sub PkInPiRcChk()
        ' EE1 is cleared so that a "STOP" left over from an earlier call cannot end this one. Only
        ' the out-of-range check in the first pass sets it again.
        EE1 = ""
        ' The bracketed tags in these captions act as progress markers that show which recordset
        ' step is running.
        Me.Text = " *********  系統開啟檔案 [1] ************"
        ' An empty packing list is reported ("this packing list has no data"). Rs1 and Conn1 are
        ' closed directly, and RsOp1 is set to "N" before CloseRsConn runs.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!! ")
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Call CloseRsConn()
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        If PRTFORM <> "ADVFA" Then
            ' Rs3 must be open before either pass seeks into it. Rs4 is opened only for CAC and
            ' PAY, and only when RsOp4 shows it is not already open.
            Call OpenRs3()
            Me.Text = " *****************  系統開啟檔案 [A] ********************"
            If ((PRTFORM = "CAC") Or (PRTFORM = "PAY")) Then
                MTN = "Y"
                Me.Text = " *********  系統開啟檔案 [A] ************"
                If RsOp4 <> "Y" Then
                    Call OpenRs4()
                End If
            End If
            ' The four running totals restart at zero for this packing list before the passes
            ' begin.
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            ' ODBGN stays "Y" unless the first pass switches Rs3 to another order or directory. It
            ' then becomes "N", which triggers the reopen after that pass.
            ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                ' Rs1 is re-read and ordered on PIODNB, so rows for one order number come
                ' together. As a result, Rs3 is reopened once per change of order number or
                ' directory instead of on alternating rows.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do While Rs1.EOF <> True
                    Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"

                    ' Rows with a blank order number are skipped in this pass: Q is not derived
                    ' and nothing is copied from Rs3.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        '按照部別可開啟不同工廠單耗統計次數
                        If GoVer = "SIN" Then
                            ' The SIN version forces department "0", which matches none of the
                            ' numbered codes below and so uses the default DistDir.
                            DEPTCODE = "0"
                        Else
                            ' An empty OTR5 is filled from DptChoose and saved immediately. The
                            ' second pass and later runs then read the same department from the
                            ' row.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If
                        ' Q is the quantity per carton times the carton count. For example, PK1=3,
                        ' PK2=7 and SQ=12 give Q=(7-3+1)*12=60 and S2="-". When PK2 is null or 0,
                        ' Q is simply SQ.
                        If (IsDBNull(Rs1.Fields("PK2").Value) = False) AndAlso (Rs1.Fields("PK2").Value > 0) Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = ((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value)
                        Else
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        End If
                        ' A null or blank THISPKNO is stamped with the current PKNO, and OTR4 with
                        ' PKTRN. A row that already holds a packing number keeps both values. The
                        ' second pass reads OTR4 as the batch and THISPKNO as the row's own
                        ' packing number.
                        If IsDBNull(Rs1.Fields("THISPKNO").Value) = True Then
                            '為了配合從前的版本-----Sept-07-2004-
                            Rs1.Fields("THISPKNO").Value = PKNO
                            Rs1.Fields("OTR4").Value = PKTRN
                        Else
                            If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                '為了配合從前的版本-----Sept-07-2004-
                                Rs1.Fields("THISPKNO").Value = PKNO
                                Rs1.Fields("OTR4").Value = PKTRN
                            End If
                        End If
                        ' Q, S2, THISPKNO and OTR4 are committed before the order row is looked
                        ' up.
                        Rs1.Update()
                        ' PiRec (the RCN field) is the value later passed to Rs3.Seek to find this
                        ' row's order line.
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value
                        '-----按照部別可開啟不同的分送目錄-Jan-29-,2006-
                        If Trim(DEPTCODE) = "2" Then
                            ' Codes are compared as trimmed strings, so "02" does not match "2"
                            ' and falls to the default directory.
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
                            ' Any code not listed from "1" to "10", including the SIN "0", uses
                            ' the base DistDir.
                            DEPTDIR = DistDir
                        End If
                        ' Rs3 is switched when the order number or directory differs from the last
                        ' one seen. OPINO2 tracks this pass only; OPINO is kept for the second
                        ' pass. NewPiDir is set before OpenRs3 runs. If RsOp3 is not "Y", the
                        ' reopen is skipped and Rs3 is left as it is.
                        If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(PINO)
                            ODBGN = "N"
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                Call OpenRs3()
                            End If
                        End If
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        ' Seek finds the first record on Rs3's current index equal to PiRec. A
                        ' miss leaves Rs3 at EOF.
                        Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF <> True Then
                            ' Clearing PSHQTY and PKNO removes any contribution this packing list
                            ' made on an earlier run, so the second pass can add quantities back
                            ' without double counting. Without this, two runs with Q=60 would
                            ' leave 120.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            VOTP1 = "N"
                            ' Slots PK01..PK15 pair with BQ01..BQ15, since Format(1,"00") gives
                            ' "01". Only the first slot that holds PKNO has its BQ zeroed. Setting
                            ' DT to 16 pushes the counter past 15 and ends the loop.
                            For DT As Integer = 1 To 15
                                OTEXPN = "PK" + Format(DT, "00")
                                BB = "BQ" + Format(DT, "00")
                                If (IsDBNull(Rs3.Fields(OTEXPN).Value) = False) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        VOTP1 = "Y"
                                        Rs3.Fields(BB).Value = 0
                                        DT = 16
                                    End If
                                End If
                            Next DT
                            ' FCTY is written back trimmed when the order row is saved.
                            Rs3.Fields("FCTY").Value = Trim(Rs3.Fields("FCTY").Value)
                            Rs3.Update()
                        Else
                            ' A miss with PiRec beyond Rs3.RecordCount means the packing row
                            ' points past the end of the order. For example, RCN 25 on an order
                            ' with 20 rows stops the run. The message asks the user to delete that
                            ' ITMREC row and re-insert a correct one. Rows processed before it
                            ' keep their updates.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & Rs1.Fields("ITMREC").Value & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!! ")
                                EE1 = "STOP"
                                PiRec = 0
                                ' Exit Do ends the first pass at once. The STOP check after the
                                ' loop then closes everything.
                                Exit Do
                            End If
                            ' A miss within range, such as RCN 0, only clears PiRec. The copy
                            ' below is skipped, and the pass continues with the next row.
                            PiRec = 0
                        End If
                        ' Copies the order row's reference numbers, models, the four sets of ten
                        ' description lines, units, factory and prices onto the packing row, so
                        ' Rs1 carries the same values as its order line.
                        If (Trim(PINO) <> "") And (PiRec <> 0) Then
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
                            Rs1.Update()
                        End If
                    End If
                    Rs1.MoveNext()
                Loop
                ' After a STOP, neither the second pass nor AcntCac runs, and control returns to
                ' EXPALL.
                If EE1 = "STOP" Then
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                    Exit Sub
                End If
                ' If the first pass moved Rs3, it is reopened with PINO taken from OPINO and
                ' NewPiDir from OldPiDir, the same values the second pass compares against. ODBGN
                ' is reset to "Y".
                If ODBGN = "N" Then
                    If RsOp3 = "Y" Then
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                    End If
                    ODBGN = "Y"
                    PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    Call OpenRs3()
                End If
                ' The second pass restarts at the first row in the same PIODNB order.
                Rs1.MoveFirst()
                Do While Rs1.EOF <> True
                    Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"

                    ' Every row, including blank-order rows, gets a non-null Q that is saved. Both
                    ' TEMPQ branches then give Q's own value.
                    If IsDBNull(Rs1.Fields("Q").Value) = True Then
                        Rs1.Fields("Q").Value = 0
                    End If
                    Rs1.Update()
                    If Rs1.Fields("Q").Value <> 0 Then
                        TEMPQ = Rs1.Fields("Q").Value
                    Else
                        TEMPQ = 0
                    End If
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        '按照部別可開啟不同工廠單耗統計次數
                        If GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            ' Rows whose OTR5 was filled in the first pass now take the stored
                            ' department instead of DptChoose.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If
                        ' SHPBTH, the batch from OTR4 or 0 when empty, is part of the Rs4 lookup
                        ' key and becomes BATCH on new Rs4 rows.
                        If IsDBNull(Rs1.Fields("OTR4").Value) = True OrElse Trim(Rs1.Fields("OTR4").Value) = "" Then
                            SHPBTH = 0
                        Else
                            SHPBTH = Rs1.Fields("OTR4").Value
                        End If
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value
                        ' NowPkNo is the row's own THISPKNO, not the global PKNO. Rs3 receives
                        ' PKNO, while a new Rs4 row receives NowPkNo, and the two differ for rows
                        ' that already had a packing number.
                        If IsDBNull(Rs1.Fields("THISPKNO").Value) = False Then
                            NowPkNo = Rs1.Fields("THISPKNO").Value
                        Else
                            NowPkNo = ""
                        End If
                        '-----按照部別可開啟不同的分送目錄-Jan-29-,2006-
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
                        ' Unlike the first pass, OpenRs3 is called on every key change whether or
                        ' not Rs3 was open. OPINO is updated here.
                        If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                            ODBGN = "Y"
                            NewPiDir = DEPTDIR
                            OPINO = Trim(PINO)
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                            End If
                            Call OpenRs3()
                        End If
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                        ' Worked example: two packing rows with Q 60 and 40 point to the same
                        ' order line. The first pass zeroed PSHQTY, so after this pass it holds
                        ' 100. SRCN and PINO are stamped from the packing row.
                        If Rs3.EOF <> True Then

                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            Rs3.Fields("PKNO").Value = PKNO
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            Rs3.Update()
                            VOTP1 = "N"
                            ' When Para is "CMB", the slot bookkeeping and the TSHQTY total are
                            ' skipped. Otherwise a slot already holding PKNO gets the current
                            ' PSHQTY, or the first empty slot in order is claimed. The scan stops
                            ' at whichever comes first, so an empty slot that precedes the PKNO
                            ' slot is the one written. If all 15 slots hold other numbers, nothing
                            ' is recorded.
                            If Para <> "CMB" Then
                                For DT As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(DT, "00")
                                    BB = "BQ" + Format(DT, "00")
                                    If (IsDBNull(Rs3.Fields(OTEXPN).Value) = False) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        ' In the 60/40 example, the first row writes 60 into the
                                        ' slot and the second row finds the same slot and
                                        ' overwrites it with 100.
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            VOTP1 = "Y"
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            DT = 16
                                        End If
                                    Else
                                        ' VOTP1 is always still "N" when this branch runs, because
                                        ' a match ends the loop before it can be set.
                                        If VOTP1 = "N" Then
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            DT = 16
                                        End If
                                    End If
                                Next DT
                                ' TSHQTY is the sum of all fifteen batch slots. For example,
                                ' BQ01=100 from an earlier list and BQ02=60 from this one, with
                                ' the rest 0, give 160.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                Rs3.Update()
                            End If
                            ' Rs4 shipment rows are found by order number, batch and order line.
                            ' VOTP1 is reused as a flag: "Y" means found and incremented, "N"
                            ' means a new row is needed, and "X" (RCN 0) leaves Rs4 untouched.
                            If (PRTFORM = "CAC") Or (PRTFORM = "PAY") Then
                                If Rs1.RecordCount > 0 Then
                                    ' AA receives the packing row's ITMREC before the Rs4 lookup.
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        ' Rs4 is re-read and its index set before each Seek,
                                        ' because Seek works on the recordset's current index and
                                        ' this key has three parts.
                                        Rs4.Requery()
                                        Rs4.Index = "PINOSRCN"
                                        Rs4.Seek(New Object() {Trim(PINO), SHPBTH, PiRec}, SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF <> True Then
                                            Me.Text = " *********  系統開啟檔案 [4] ************"
                                            ' An existing shipment row accumulates this packing
                                            ' row's quantity on top of what it already holds.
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
                                    VOTP1 = "N"
                                End If
                                If VOTP1 = "N" Then
                                    ' A new row's ITMREC is one past the current count; for
                                    ' example, 12 rows give 13. Most values are copied from the
                                    ' order line, which already reflects this pass's updates.
                                    Rs4.AddNew()
                                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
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
                                    Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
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
                                    ' TSHQTY copies the order line's slot total, while PSHQTY
                                    ' below holds only this packing row's quantity.
                                    Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                                    Rs4.Fields("PSHQTY").Value = TEMPQ
                                    Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                    Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                    Rs4.Fields("BATCH").Value = SHPBTH
                                    Rs4.Fields("PKNO").Value = NowPkNo
                                    Rs4.Fields("PINO").Value = PINO
                                    Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                    Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                    Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                    Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                    Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                    Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                    Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                    ' OTR5 stores the department resolved for this packing row.
                                    Rs4.Fields("OTR5").Value = DEPTCODE
                                    ' Before saving, each field that the IsDBNull test flags is
                                    ' filled: type 202 (ADO adVarWChar) gets an empty string, and
                                    ' any other type gets 0.
                                    For YYY As Integer = 0 To Rs4.Fields.Count - 1
                                        If IsDBNull(Rs4.Fields(YYY)) = True Then
                                            If Rs4.Fields(YYY).Type = 202 Then
                                                Rs4.Fields(YYY).Value = ""
                                            Else
                                                Rs4.Fields(YYY).Value = 0
                                            End If
                                        End If
                                    Next YYY
                                    Rs4.Update()
                                End If
                            End If
                        End If
                    Else
                        ' A blank-order row clears PINO and PiRec, so no stale order reference
                        ' carries into the next row.
                        PINO = ""
                        PiRec = 0
                    End If
                    Me.Text = " *********  系統開啟檔案 [1] ************"

                    Rs1.MoveNext()
                Loop
                ' After both passes, PINO is restored from PPINO. The working directories are
                ' built from the base DistDir, not the department directory, before AcntCac runs.
                PINO = Trim(PPINO)
                OperDir = DistDir + "OPERATE\"
                PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
                Call AcntCac()
            Else
                ' Reached only when RecordCount is neither zero nor positive, as when ADO reports
                ' -1 for an unknown count. The message reads "this batch shipped nothing".
                MsgBox("此批沒有出任何貨 !!!! ")
                Call CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
            End If
        Else
            ' With the ADVFA form, a non-empty packing list is left unchanged and no
            ' reconciliation or AcntCac call takes place.
            If Rs1.RecordCount > 0 Then


            Else
                ' The same "nothing shipped" exit as the other form path, reached when the count
                ' is not positive.
                MsgBox("此批沒有出任何貨 !!!! ")
                Call CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
End Class
