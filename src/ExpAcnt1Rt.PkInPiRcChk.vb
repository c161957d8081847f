' Reconciles one packing list against its order detail records and then hands off to the
' accounting step. The packing lines in Rs1 are walked twice in PIODNB order. The first pass
' clears this packing number's earlier shipped figures in each order record (Rs3), works out each
' line's quantity and copies order descriptions onto the line. The second pass adds the line
' quantities into Rs3, fills one of fifteen PKnn/BQnn slot pairs, and for CAC or PAY forms also
' adds to or creates rows in Rs4. Rs3 is reopened whenever the order number or department
' directory changes, and AcntCac runs only if neither pass stops early.
Imports ADODB
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works entirely through form-level state. Rs1 must already be open on the packing lines. PKNO
    ''' and PKTRN must already hold the values that get written into lines that have no THISPKNO
    ''' yet. Every early exit closes the recordsets through CloseRsConn and returns to EXPALL.
    ''' </summary>
    Sub PkInPiRcChk()
        ' EE1 is cleared so that a stop flag left by an earlier run cannot end this one. Only the
        ' order-record count check below sets it to "STOP".
        EE1 = ""
        Me.Text = " *********  系統開啟檔案 [1] ************"
        ' A packing list with no lines ends the run at once. Rs1 and Conn1 are closed here, and
        ' RsOp1 is set to "N" to record that Rs1 is no longer open, before CloseRsConn and the
        ' return to EXPALL.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Call CloseRsConn()
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
        Else

            ' ADVFA skips both passes. Its branch only checks for an empty batch.
            If PRTFORM <> "ADVFA" Then
                ' Rs3 is opened once before the loop, so the first Seek has a recordset even when
                ' the first line's order matches the one remembered in OPINO2.
                Call OpenRs3() : Me.Text = " *****************  系統開啟檔案 [A] ********************"
                ' Only CAC and PAY post into Rs4. The RsOp4 guard stops Rs4 from being opened a
                ' second time when an earlier step left it open.
                If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                    MTN = "Y"
                    Me.Text = " *********  系統開啟檔案 [A] ************"
                    If RsOp4 <> "Y" Then
                        Call OpenRs4()
                    End If
                End If
                ' The weight, measure and package totals are zeroed at the start of every run.
                TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
                ' ODBGN "Y" means Rs3 is still the one opened before the loop. The first pass sets
                ' it to "N" the first time it reopens Rs3 for another order, and the code after
                ' the loop checks that flag to reopen Rs3 for OPINO.
                ODBGN = "Y"
                ' Suppose the cursor cannot count and RecordCount returns -1. That value passes
                ' the zero test above but fails here, so such a batch gets the no-shipment message
                ' below.
                If Rs1.RecordCount > 0 Then
                    ' Requery refreshes Rs1, and setting Index to PIODNB makes navigation follow
                    ' order number. Lines of the same order therefore sit together, and Rs3 is
                    ' reopened only where the order changes.
                    Rs1.Requery()
                    Rs1.Index = "PIODNB"
                    Rs1.MoveFirst()
                    Do While Rs1.EOF <> True
                        Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"
                        ' Lines with a blank order number are skipped in both passes. They get no
                        ' Q from the first pass and post nothing in the second.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            ' Department code rule: under GoVer "SIN" it is always "0". Otherwise
                            ' it comes from the line's OTR5. If OTR5 is null or blank, DptChoose
                            ' is used and also saved into OTR5, so later runs reuse it.
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                ' OrElse is needed because Trim on a DBNull value would throw. The
                                ' null test must be decided before Trim is reached.
                                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If
                            ' A line covering a carton range gets S2 "-", and Q is the number of
                            ' cartons times the per-carton quantity. For example, PK1 = 3, PK2 = 7
                            ' and SQ = 12 give (7 - 3 + 1) * 12 = 60. Without a positive PK2, Q is
                            ' simply SQ.
                            If IsDBNull(Rs1.Fields("PK2").Value) = False AndAlso Rs1.Fields("PK2").Value > 0 Then
                                Rs1.Fields("S2").Value = "-"
                                Rs1.Fields("Q").Value = ((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Rs1.Fields("SQ").Value
                            Else
                                Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            End If
                            ' A line that has no packing number yet, whether null or blank, takes
                            ' PKNO and PKTRN. A line that already carries a packing number keeps
                            ' it.
                            If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                                Rs1.Fields("THISPKNO").Value = PKNO
                                Rs1.Fields("OTR4").Value = PKTRN
                            Else
                                If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                    Rs1.Fields("THISPKNO").Value = PKNO
                                    Rs1.Fields("OTR4").Value = PKTRN
                                End If
                            End If
                            ' One Update commits Q, S2, THISPKNO and OTR4 together.
                            Rs1.Update()
                            PINO = Trim(Rs1.Fields("PIODNB").Value)
                            ' RCN is the order detail record number. It is the Seek key into Rs3,
                            ' and half of the key into Rs4.
                            PiRec = Rs1.Fields("RCN").Value
                            ' DEPTCODE "1" to "10" selects DistDir1 to DistDir10. Anything else,
                            ' including "0" from SIN or a padded form such as "01", falls through
                            ' to DistDir, because each test is an exact string comparison after
                            ' trimming.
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
                            ' Rs3 is reopened when either the order number differs from OPINO2 or
                            ' OldPiDir differs from the department directory. OPINO2 is this
                            ' pass's own tracker, kept apart from OPINO, which the second pass
                            ' uses. NewPiDir is set before OpenRs3 is called, and OldPiDir is not
                            ' changed in this method.
                            If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                                NewPiDir = DEPTDIR : OPINO2 = Trim(PINO)
                                ODBGN = "N"
                                ' A reopen happens only if RsOp3 reports Rs3 open. If it does not,
                                ' the Seek below runs on whatever Rs3 is current.
                                If RsOp3 = "Y" Then
                                    Rs3.Close()
                                    Conn3.Close()
                                    RsOp3 = "N"
                                    Call OpenRs3()
                                End If
                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            ' adSeekFirstEQ places Rs3 on the first record whose current index key
                            ' equals PiRec. It leaves Rs3 at EOF when nothing matches.
                            Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                            If Rs3.EOF = False Then
                                ' This packing number's contribution is cleared so the second pass
                                ' can build it again from zero. PSHQTY and PKNO are reset, and
                                ' only the BQ slot whose PK holds PKNO is zeroed. Slots for other
                                ' packing numbers keep their quantities.
                                Rs3.Fields("PSHQTY").Value = 0
                                Rs3.Fields("PKNO").Value = ""
                                VOTP1 = "N"
                                ' Setting PkIdx to 16 ends the For loop after the matching slot.
                                ' The Next step moves PkIdx past the upper bound of 15.
                                For PkIdx As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(PkIdx, "00")
                                    BB = "BQ" + Format(PkIdx, "00")
                                    If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            VOTP1 = "Y" : Rs3.Fields(BB).Value = 0 : PkIdx = 16
                                        End If
                                    End If
                                Next
                                Rs3.Update()
                            Else
                                ' A record number larger than the order's record count stops the
                                ' whole run. For example, if Rs3 holds 12 records and RCN is 15,
                                ' the message is shown, EE1 becomes "STOP" and Exit Do leaves the
                                ' pass. If RCN is 7 and simply not found, PiRec becomes 0 and only
                                ' this line's copy step is skipped.
                                If PiRec > Rs3.RecordCount Then
                                    MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                    EE1 = "STOP"
                                    PiRec = 0
                                    Exit Do
                                Else
                                    PiRec = 0
                                End If
                            End If
                            ' Each found order line's descriptive, unit, factory and price fields
                            ' are copied onto the packing line, so the line shows what the order
                            ' record holds now. PiRec 0 marks an order record that was not found,
                            ' and those lines are skipped.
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
                                ' One Update saves all the copied fields for this packing line.
                                Rs1.Update()
                            End If
                        End If
                        ' The lines go back to Rs1, but the loop moves on even if a copy or update
                        ' fails partway through.
                        Rs1.MoveNext()
                    Loop


                    ' On a stop, the recordsets are closed and control returns to EXPALL without
                    ' the second pass or AcntCac. Updates the first pass already saved to Rs1 and
                    ' Rs3 stay as they are.
                    If EE1 = "STOP" Then
                        Call CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ' If the first pass moved Rs3 away from its starting order, Rs3 is
                        ' reopened with PINO set from OPINO and NewPiDir restored from OldPiDir.
                        ' The second pass then begins from the same recordset the run started
                        ' with.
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
                        ' Second pass: it posts each line's quantity. It relies on the first pass
                        ' having zeroed PSHQTY for every order record it found.
                        Rs1.MoveFirst()
                        Do While Rs1.EOF <> True
                            Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"
                            ' A line with null Q, such as one with a blank order number that the
                            ' first pass skipped, is stored as 0. This keeps TEMPQ numeric. Update
                            ' runs even when Q did not change.
                            If IsDBNull(Rs1.Fields("Q").Value) = True Then
                                Rs1.Fields("Q").Value = 0
                            End If
                            Rs1.Update()
                            If Rs1.Fields("Q").Value <> 0 Then
                                TEMPQ = Rs1.Fields("Q").Value
                            Else
                                TEMPQ = 0
                            End If
                            ' Same skip rule for blank order numbers as in the first pass.
                            If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                                If GoVer = "SIN" Then
                                    DEPTCODE = "0"
                                Else
                                    ' Same department rule as the first pass. Lines whose OTR5 the
                                    ' first pass already filled now read that saved value back.
                                    If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                        DEPTCODE = DptChoose
                                        Rs1.Fields("OTR5").Value = DEPTCODE
                                        Rs1.Update()
                                    Else
                                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                    End If
                                End If
                                PINO = Trim(Rs1.Fields("PIODNB").Value)
                                ' RCN is read again so the Seek keys match those the first pass
                                ' used for this line.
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
                                ' The reopen test here tracks OPINO instead of OPINO2. Unlike the
                                ' first pass, it calls OpenRs3 whether or not Rs3 was open, after
                                ' closing Rs3 if RsOp3 says it is.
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
                                ' Seek on the same record number the first pass used, so the
                                ' record cleared there is the one that receives the quantity here.
                                Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                                If Rs3.EOF = False Then
                                    ' Quantities for every line aimed at the same order record add
                                    ' up. For example, lines with Q 60 and 40 on RCN 5 take PSHQTY
                                    ' from 0 to 60 and then to 100. The record's PKNO, SRCN and
                                    ' PINO are restamped on each visit.
                                    Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                    Rs3.Fields("PKNO").Value = PKNO
                                    Rs3.Fields("SRCN").Value = PiRec
                                    Rs3.Fields("PINO").Value = Trim(PINO)
                                    Rs3.Update()
                                    VOTP1 = "N"
                                    ' When Para is "CMB", the slot pairs and TSHQTY are left
                                    ' untouched. Only PSHQTY and the stamps above change.
                                    If Para <> "CMB" Then
                                        ' The scan runs from PK01 up and stops at the first slot
                                        ' that is empty or already holds PKNO. That slot's BQ gets
                                        ' the running PSHQTY. For example, with PK01 = "P1", PK02
                                        ' empty and PKNO = "P3", PK02 becomes "P3" and BQ02 gets
                                        ' PSHQTY. If all fifteen slots hold other packing numbers,
                                        ' no slot records this quantity.
                                        For PkIdx As Integer = 1 To 15
                                            OTEXPN = "PK" + Format(PkIdx, "00")
                                            BB = "BQ" + Format(PkIdx, "00")
                                            ' An empty or null slot is taken for PKNO only while
                                            ' no slot has matched yet. A match sets VOTP1 to "Y"
                                            ' and ends the scan.
                                            If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                                If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                    VOTP1 = "Y"
                                                    Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                                    PkIdx = 16
                                                End If
                                            Else
                                                If VOTP1 = "N" Then
                                                    Rs3.Fields(OTEXPN).Value = PKNO
                                                    Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                                    PkIdx = 16
                                                End If
                                            End If
                                        Next
                                        ' TSHQTY is the sum of all fifteen BQ slots, which means
                                        ' the quantity shipped across every packing number. For
                                        ' example, BQ01 = 100, BQ02 = 60 and the rest 0 give 160.
                                        Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                        Rs3.Update()
                                    End If
                                    ' For CAC and PAY, the line's quantity is also posted to Rs4.
                                    ' VOTP1 is reused here: "Y" means an existing row was updated,
                                    ' "N" means a new row is needed, and "X" means neither.
                                    If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                                        If Rs1.RecordCount > 0 Then
                                            AA = Rs1.Fields("ITMREC").Value
                                            ' A line with record number 0 is given "X", so it
                                            ' neither updates nor creates an Rs4 row.
                                            If Rs1.Fields("RCN").Value <> 0 Then
                                                ' Requery refreshes Rs4 before each lookup. Seek
                                                ' then matches the order number and record number
                                                ' together against the current index, in that order.
                                                Rs4.Requery()
                                                Rs4.Seek(New Object() {Trim(PINO), PiRec}, SeekEnum.adSeekFirstEQ)
                                                If Rs4.EOF = False Then
                                                    Me.Text = " *********  系統開啟檔案 [4] ************"
                                                    ' An existing Rs4 row adds this line's quantity to
                                                    ' its PSHQTY, the same way Rs3 does above.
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
                                        ' A new Rs4 row is first filled with defaults: an empty
                                        ' string for every field of ADO type 202 (adVarWChar) and
                                        ' 0 for every other type. It is then saved, so the row
                                        ' exists before the copies below.
                                        If VOTP1 = "N" Then
                                            Rs4.AddNew()
                                            For FldIdx As Integer = 0 To (Rs4.Fields.Count - 1)
                                                If Rs4.Fields(FldIdx).Type = 202 Then
                                                    Rs4.Fields(FldIdx).Value = ""
                                                Else
                                                    Rs4.Fields(FldIdx).Value = 0
                                                End If
                                            Next FldIdx
                                            ' ITMREC is numbered one past the current row count.
                                            ' For example, with 8 rows the new row gets 9.
                                            Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                            Rs4.Update()
                                            ' Order data is copied from the current Rs3 record,
                                            ' which already carries this pass's PSHQTY, PKNO and
                                            ' TSHQTY updates.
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
                                            Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                                            ' PSHQTY starts at this line's quantity alone. Later
                                            ' lines with the same order number and record number
                                            ' find this row and add to it.
                                            Rs4.Fields("PSHQTY").Value = TEMPQ
                                            Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                            Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                            Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                            ' PINO and OTR5 take the values worked out for this
                                            ' line, not fields from Rs3.
                                            Rs4.Fields("PINO").Value = PINO
                                            Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                            Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                            Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                            Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                            Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                            Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                            Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                            ' The department code saved here is the one this line
                                            ' resolved above, whether from OTR5 or DptChoose, or
                                            ' "0" under SIN.
                                            Rs4.Fields("OTR5").Value = DEPTCODE
                                            Rs4.Fields("CRUSD").Value = Rs3.Fields("CRUSD").Value
                                            Rs4.Fields("CSTDLR").Value = Rs3.Fields("CSTDLR").Value
                                            Rs4.Update()
                                            ' Copying from Rs3 can bring in nulls, so each null
                                            ' field is set back to the same defaults. An Update
                                            ' runs after each field that is fixed.
                                            For FldIdx As Integer = 0 To (Rs4.Fields.Count - 1)
                                                If IsDBNull(Rs4.Fields(FldIdx).Value) = True Then
                                                    If Rs4.Fields(FldIdx).Type = 202 Then
                                                        Rs4.Fields(FldIdx).Value = ""
                                                    Else
                                                        Rs4.Fields(FldIdx).Value = 0
                                                    End If
                                                    Rs4.Update()
                                                End If
                                            Next FldIdx
                                        End If
                                    End If
                                Else
                                    ' If the order record is not found, PINO and PiRec are cleared
                                    ' and nothing is posted for this line.
                                    PINO = ""
                                    PiRec = 0
                                End If
                            End If
                            Me.Text = " *********  系統開啟檔案 [1] ************"
                            Rs1.MoveNext()
                        Loop
                        ' Once both passes finish, PINO is restored from PPINO. The directory
                        ' paths are built from the base DistDir, not from any department
                        ' directory, before AcntCac runs.
                        PINO = Trim(PPINO)
                        OperDir = DistDir + "OPERATE\"
                        PkDir = DistDir + "SHIPPING\"
                        OPIDIR = DistDir + "OPERATE\PI-FILE\"
                        OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
                        ' AcntCac is reached only on the non-ADVFA path, after both passes finish
                        ' without a stop.
                        Call AcntCac()
                    End If
                Else
                    ' A batch whose record count fails the positive test ends here with a message,
                    ' and control returns to EXPALL.
                    MsgBox("此批沒有出任何貨 !!!!")
                    Call CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            Else
                ' Under ADVFA, a batch with lines takes no action here. Only an empty batch gets
                ' the message and the return to EXPALL.
                If Rs1.RecordCount > 0 Then

                Else
                    MsgBox("此批沒有出任何貨 !!!!")
                    Call CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
    End Sub

End Class
