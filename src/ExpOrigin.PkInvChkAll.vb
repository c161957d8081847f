' Reconciles the packing list in Rs1 with the order lines in Rs3, using two passes over Rs1 sorted
' by PIODNB, and then hands off to printing. The first pass recomputes each row's quantity,
' weights, measure and carton count from its PK1..PK2 carton range, clears the shipped quantity
' and this packing number's slot on the matching Rs3 row, and copies that order line's
' descriptions and prices back onto the Rs1 row. The second pass adds each row's quantity into the
' form-level totals, a per-unit summary in Rs8, the Rs3 shipped quantity and packing slots, and,
' for some print forms, a shipping row in Rs4. Rs3 is closed and reopened whenever the order
' number or department directory changes, which runs through NewPiDir, OldPiDir, OPINO and OPINO2.
' A failed Rs3 lookup with an out-of-range RCN stops the run and returns to EXPALL, and an empty
' Rs1 returns to ExpPkStm2.
Partial Public Class ExpOrigin
    Inherits Form

    ''' <summary>
    ''' Relies on Rs1, Rs2 and their connections already being open, since it reads Rs1 straight
    ''' away and closes Rs2 on the stop path without opening them here. It also reads form-level
    ''' settings it never assigns: PRTFORM, GoVer, FRTCAC, PKNO, PIQT, MDCI, CaseType and the
    ''' DistDir values.
    ''' </summary>
    Public Sub PkInvChkAll()
        ' CC is the stop flag. It is set to "STOP" only when an Rs3 lookup fails with an RCN
        ' beyond Rs3's record count, and it is checked right after the first pass.
        CC = ""
        ' Rs6 is used to look up CUNIT by UNIT in the first pass, and Rs8 collects the per-unit
        ' quantity summary in the second pass.
        OpenRs6()
        OpenRs8()
        OpenRs3()
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Rs4 is opened only for this list of print forms. The Rs4 block in the second pass tests
        ' exactly the same list, so Rs4 is never touched unless it was opened here.
        If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Or
           PRTFORM = "INPRNT" Or PRTFORM = "ORIGEN" Or
           PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or
           PRTFORM = "PRCADJ" Then
            MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            OpenRs4()
        End If
        ' These running totals are only added to in the second pass. Resetting them here keeps a
        ' repeated call from carrying over the previous run's sums.
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
        ' ODBGN stays "Y" unless the first pass reopens Rs3 for another order or directory. In
        ' that case it becomes "N", and after the pass Rs3 is reopened on OldPiDir and OPINO.
        ODBGN = "Y"
        ' When Rs1 has no rows, nothing is reconciled and the Else branch at the end shows a
        ' message and closes the form.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            ' Walking Rs1 in PIODNB order keeps rows of the same order number together. Rs3 is
            ' reopened only when PINO changes or the directory differs, so this order keeps the
            ' number of reopenings down.
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD holds this row's ITMREC so that the error message below can say which
                ' packing-list row is faulty.
                DD = Rs1.Fields("ITMREC").Value
                ' Rows with a blank order number, or with OTR1 set to "*", are skipped completely
                ' in this pass and keep their stored totals. The second pass still skips only the
                ' "*" rows.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And _
                   Rs1.Fields("OTR1").Value <> "*" Then
                    ' For GoVer "SIN" the code is forced to "0". No branch of the directory chain
                    ' below matches "0", so these rows always resolve to DistDir.
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        ' A blank or null OTR5 is filled with DptChoose and saved. The second pass
                        ' then reads the same department code back from OTR5 instead of asking
                        ' again.
                        If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse _
                           Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                    End If
                    ' A positive PK2 means the row covers the carton range PK1 through PK2. Every
                    ' per-carton figure is multiplied by the number of cartons, PK2 - PK1 + 1.
                    If IsDBNull(Rs1.Fields("PK2").Value) = False AndAlso _
                       Rs1.Fields("PK2").Value > 0 Then
                        Rs1.Fields("S2").Value = "-"
                        ' For example, PK1 = 5, PK2 = 8 and SQ = 10 give 4 cartons and Q = 40.
                        ' With NW = 2.345, TNW = Math.Round(4 * 2.345, 2) = 9.38.
                        Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - _
                                                Rs1.Fields("PK1").Value + 1) * _
                                                Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - _
                                                  Rs1.Fields("PK1").Value + 1) * _
                                                  Rs1.Fields("NW").Value, 2)
                        Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - _
                                                  Rs1.Fields("PK1").Value + 1) * _
                                                  Rs1.Fields("GW").Value, 2)
                        ' With FRTCAC "2" the measure is kept to 4 decimals, and otherwise to 2.
                        ' For 4 cartons with MEA = 0.0456, the first gives 0.1824. The second
                        ' rounds MEA to 0.05 before multiplying, which gives 0.2.
                        If FRTCAC = "2" Then
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - _
                                                  Rs1.Fields("PK1").Value + 1) * _
                                                  Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - _
                                                  Rs1.Fields("PK1").Value + 1) * _
                                                  Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If
                        ' CTN1 stores the carton count itself, for example 4 for cartons 5 to 8.
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - _
                                                   Rs1.Fields("PK1").Value + 1
                        Rs1.Update()
                    Else
                        ' Without a range, the row is treated as one carton, so the totals equal
                        ' the per-carton values. CTN1 is 1 only when PK1 holds a positive carton
                        ' number, and 0 otherwise.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                        If IsDBNull(Rs1.Fields("PK1").Value) = False AndAlso _
                           Rs1.Fields("PK1").Value > 0 Then
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                        Rs1.Update()
                    End If
                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    ' RCN is the ITMREC of the order line in Rs3 that this packing row ships. It
                    ' is the key sought just below.
                    PiRec = Rs1.Fields("RCN").Value
                    ' Maps the trimmed department code to its data directory. "1" to "10" select
                    ' DistDir1 to DistDir10, and any other value, including "0", uses DistDir. The
                    ' comparisons are on strings, so "10" must match exactly.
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
                    ' The first pass tracks the last order number in OPINO2, which is separate
                    ' from the OPINO used by the second pass. OldPiDir is not changed here, so
                    ' every row whose directory differs from OldPiDir reopens Rs3 with NewPiDir
                    ' set to that directory.
                    If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ' Marks that Rs3 no longer points at the starting order and directory, so
                        ' the block after the loop reopens it on OldPiDir.
                        ODBGN = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        OpenRs3()
                    End If
                    Me.Text = " *********  系統開啟檔案 [3] ************"
                    Rs3.Requery()
                    Rs3.Index = "ITMREC"
                    ' Positions Rs3 on the order line whose ITMREC equals this row's RCN. EOF
                    ' after the Seek means no such line exists in the currently opened order file.
                    Rs3.Seek(PiRec)
                    If Not Rs3.EOF Then
                        ' Clearing PSHQTY and PKNO here is what lets the second pass rebuild them
                        ' by plain addition. Without it, running the check twice would double the
                        ' shipped quantity.
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        ' A blank unit defaults to PCS with PCE as its CUNIT. A unit found in Rs6
                        ' just below overwrites CUNIT anyway.
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        ' An order line with no UPBRANCH price takes QUP. The second pass applies
                        ' the same rule before copying values into Rs4.
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If
                        Rs3.Update()
                        For I = 1 To 15
                            OTEXPN = "PK" & Format(I, "00")
                            BB = "BQ" & Format(I, "00")
                            If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso _
                               Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO Then
                                    Rs3.Fields(BB).Value = 0
                                    I = 16
                                End If
                            End If
                        Next I
                        Rs3.Update()
                        MU = Rs3.Fields("UNIT").Value
                        Rs6.Requery()
                        Rs6.Index = "UNIT"
                        ' If the unit is not in Rs6, CUNIT keeps whatever it already had,
                        ' including the PCE default set above.
                        Rs6.Seek(MU)
                        If Not Rs6.EOF Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If
                        If PRTFORM = "PIPFT" Or PRTFORM = "INPRNT" Or
                            PRTFORM = "INMAIL" Or
                            PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or
                            PRTFORM = "HKSINV" Then
                        End If
                    Else
                        ' Rs3 has no row for this RCN. When RCN is larger than the number of Rs3
                        ' rows, the row points past the end of the order, so a message reports the
                        ' row, the order and both counts. CC is then set to STOP and the loop is
                        ' left early.
                        If PiRec > Rs3.RecordCount Then
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            CC = "STOP" : PiRec = 0
                            Exit Do
                        Else
                            ' When RCN is within the count but still not found, the row is only
                            ' skipped. PiRec = 0 stops the copy-back below, and the loop goes on.
                            PiRec = 0
                        End If
                    End If
                    ' The copy-back runs only when the Seek succeeded. It overwrites this row's
                    ' reference numbers, model, year, the DES/DESP/DESC/DESE description sets,
                    ' units, factory and prices with the current order-line values.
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
                        Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                        Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value
                        Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                        Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                        ' In this pass UPBRANCH is filled only for CaseType "HKS" and only when it
                        ' is null or zero. The matching copy in the second pass fills it for every
                        ' case type.
                        If CaseType = "HKS" Then
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) OrElse _
                               Rs1.Fields("UPBRANCH").Value = 0 Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                        End If
                    End If
                    Rs1.Update()
                End If
                Rs1.MoveNext()
            Loop
            ' On a stop, Rs1, Rs3 and Rs2 and their connections are closed, CloseRsConn runs, and
            ' the form closes and returns to EXPALL. No totals are built and nothing is printed.
            If CC = "STOP" Then
                Rs1.Close() : Conn1.Close() : RsOp1 = "N"
                Rs3.Close() : Conn3.Close() : RsOp3 = "N"
                Rs2.Close() : Conn2.Close() : RsOp2 = "N"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                ' Puts Rs3 back on the starting order and directory that the first pass moved away
                ' from, so the second pass starts from the same file state. OPINO is re-trimmed
                ' into PINO at the same time.
                If ODBGN = "N" Then
                    Rs3.Close() : Conn3.Close() : RsOp3 = "N"
                    ODBGN = "Y" : PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                ' The second pass adds quantities row by row. Each Rs1 row's stored Q, TNW, TGW
                ' and TMEA feed the totals, including the values the first pass just recomputed.
                Do While Not Rs1.EOF
                    Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                    ' Only "*" rows are excluded here. Rows with a blank PIODNB still count toward
                    ' the weight, measure, carton and per-unit totals, but they skip every Rs3 and
                    ' Rs4 update because PINO is then cleared.
                    If Rs1.Fields("OTR1").Value <> "*" Then
                        If Rs1.Fields("Q").Value <> 0 Then
                            ' TEMPQ is the quantity this row adds to the Rs8 unit summary, the Rs3
                            ' shipped quantity and slot, and the Rs4 shipped quantity.
                            TEMPQ = Rs1.Fields("Q").Value
                        Else
                            TEMPQ = 0
                        End If
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If
                        ' Counts cartons in the same way the first pass computed CTN1. For
                        ' example, PK1 = 5 and PK2 = 8 add 4, PK1 = 3 with PK2 = 0 adds 1, and PK1
                        ' = 0 adds nothing.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1
                            End If
                        End If
                        MU = Rs1.Fields("UNIT").Value
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        ' Rs8 keeps one row per unit. A unit not seen yet gets a new row numbered
                        ' RecordCount + 1 that starts at TEMPQ, and a known unit has TEMPQ added.
                        ' Two rows of 40 and 60 PCS therefore leave UNITQ = 100.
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
                                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse _
                                   Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If
                            ' A blank or null OTR4 becomes batch 0. The value is written into
                            ' BATCH only on Rs4 rows that this pass creates.
                            If IsDBNull(Rs1.Fields("OTR4").Value) = True OrElse _
                               Trim(Rs1.Fields("OTR4").Value) = "" Then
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
                            ' Compares against OPINO and sets ODBGN back to "Y". Rs3 is not
                            ' restored after this loop, so it ends open on the last order and
                            ' directory used.
                            If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR
                                OPINO = Trim(PINO)
                                Rs3.Close() : Conn3.Close() : RsOp3 = "N"
                                OpenRs3()
                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Not Rs3.EOF Then
                                ' Because the first pass zeroed PSHQTY, the result is the sum of Q
                                ' over every Rs1 row pointing at this order line. For example,
                                ' rows of 40 and 60 give 100. SRCN and PINO on the line are set to
                                ' this row's RCN and order number.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                Rs3.Fields("PKNO").Value = Trim(PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(PINO)
                                If Rs3.Fields("UPBRANCH").Value = 0 Then
                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If
                                Rs3.Update()
                                ' For PIQT "CMB" the packing slots and TSHQTY are left unchanged.
                                ' Only the shipped quantity and PKNO above are updated.
                                If PIQT <> "CMB" Then
                                    ' Adds TEMPQ to the slot already holding PKNO, or claims the
                                    ' first empty slot for it. For example, with PK01 = "A", PK02
                                    ' empty and PKNO = "B", PK02 becomes "B" and BQ02 becomes
                                    ' TEMPQ. When all 15 slots hold other numbers, nothing is
                                    ' recorded.
                                    For I = 1 To 15
                                        OTEXPN = "PK" & Format(I, "00")
                                        BB = "BQ" & Format(I, "00")
                                        If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso _
                                           Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                I = 16
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            I = 16
                                        End If
                                    Next I
                                    ' TSHQTY is recomputed as the sum of all 15 slot quantities,
                                    ' so it covers every packing number recorded on this order
                                    ' line and not only the current one.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + _
                                                                 Rs3.Fields("BQ02").Value + _
                                                                 Rs3.Fields("BQ03").Value + _
                                                                 Rs3.Fields("BQ04").Value + _
                                                                 Rs3.Fields("BQ05").Value + _
                                                                 Rs3.Fields("BQ06").Value + _
                                                                 Rs3.Fields("BQ07").Value + _
                                                                 Rs3.Fields("BQ08").Value + _
                                                                 Rs3.Fields("BQ09").Value + _
                                                                 Rs3.Fields("BQ10").Value + _
                                                                 Rs3.Fields("BQ11").Value + _
                                                                 Rs3.Fields("BQ12").Value + _
                                                                 Rs3.Fields("BQ13").Value + _
                                                                 Rs3.Fields("BQ14").Value + _
                                                                 Rs3.Fields("BQ15").Value
                                    Rs3.Update()
                                End If
                                If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Or
                                   PRTFORM = "INPRNT" Or PRTFORM = "ORIGEN" Or
                                   PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or
                                   PRTFORM = "PRCADJ" Then
                                    ' VOTP1 records the result of the Rs4 lookup. "Y" means an
                                    ' existing row was increased, "N" means no row exists for this
                                    ' order and RCN so one is added below, and "X" means RCN is
                                    ' zero and nothing is done.
                                    If Rs1.RecordCount > 0 Then
                                        AA = Rs1.Fields("ITMREC").Value
                                        If Rs1.Fields("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            Rs4.Index = "PINOSRCN"
                                            ' Rs4 is keyed on the pair of order number and RCN, so
                                            ' each order line has at most one shipping row that
                                            ' collects the quantities of all packing rows pointing
                                            ' at it.
                                            Rs4.Seek(New Object() {Trim(PINO), PiRec})
                                            If Not Rs4.EOF Then
                                                Me.Text = " *********  系統開啟檔案 [4] ************"
                                                Rs4.Fields("PSHQTY").Value = _
                                                    Rs4.Fields("PSHQTY").Value + TEMPQ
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
                                        Rs4.AddNew()
                                        ' Every field of the new row is first filled with an empty
                                        ' string or zero, depending on whether it is a wide
                                        ' varchar, so none is left null. ITMREC is then set and
                                        ' saved before the real values are copied and saved again.
                                        For NOF = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields(NOF).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(NOF).Value = ""
                                            Else
                                                Rs4.Fields(NOF).Value = 0
                                            End If
                                        Next NOF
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
                                        ' For CaseType "RT", CCDE comes from the packing row's
                                        ' HSCODE only when that is non-blank, and otherwise keeps
                                        ' the default set in the loop above. Every other case type
                                        ' copies CCDE from the order line.
                                        If CaseType = "RT" Then
                                            If Trim(Rs1.Fields("HSCODE").Value) <> "" Then
                                                Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                            End If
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
                                        ' A new row starts with this row's TEMPQ as its shipped
                                        ' quantity. Later packing rows for the same order line add
                                        ' to it through the Seek branch above.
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
                                        Rs4.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                        Rs4.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                        Rs4.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                        Rs4.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                        Rs4.Update()
                                    End If
                                End If
                            Else
                                PINO = ""
                                PiRec = 0
                            End If
                        Else
                            PINO = ""
                            PiRec = 0
                        End If
                        Me.Text = " *********  系統開啟檔案 [4] ************"
                        ' Same copy-back as in the first pass. It runs only when PINO is non-blank
                        ' and PiRec is non-zero, so rows whose Rs3 lookup failed keep their own
                        ' values. UPBRANCH is filled here for every case type.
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
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) OrElse _
                               Rs1.Fields("UPBRANCH").Value = 0 Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                        End If
                        Rs1.Update()
                        ' MoveNext is called in both branches. Rows marked "*" are passed over
                        ' without an Update.
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                    End If
                Loop
                ' Resets PINO to PPINO after the loop, which had set it to each row's order
                ' number, and builds the operate and shipping directories from DistDir.
                PINO = Trim(PPINO)
                OperDir = DistDir + "OPERATE\"
                PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
                ' Amount totals are built only for JALRINEX and XLSCBC. They are summed over every row
                ' in Rs4, not just the rows touched by this packing list.
                If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Then
                    ' Unit prices are rounded before multiplying by each Rs4 row's PSHQTY. MDCI
                    ' "4" keeps 4 decimals, "3" keeps 3, "1" keeps 1, and any other value keeps 2.
                    ' For example, QUP = 1.23456 with the default gives 1.23, and a PSHQTY of 100
                    ' adds 123 to TAMT.
                    If Rs4.RecordCount > 0 Then
                        TAMT = 0 : TAMTINV = 0 : TAMTCBC = 0 : TAMTUDR = 0
                        Rs4.MoveFirst()
                        Do While Not Rs4.EOF
                            If MDCI = "4" Then
                                TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                                TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                                TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                                TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            Else
                                If MDCI = "3" Then
                                    TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                Else
                                    If MDCI = "1" Then
                                        TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                    Else
                                        TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                        TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                    End If
                                End If
                            End If
                            Rs4.MoveNext()
                        Loop
                    End If
                End If
                ' Forms PIPFT and PRCADJ end here without printing. Every other form goes on to
                ' PkInvPrtKind with the totals and directories set above.
                If PRTFORM = "PIPFT" Then
                Else
                    If PRTFORM = "PRCADJ" Then
                    Else
                        PkInvPrtKind()
                    End If
                End If
            End If
        Else
            ' Shows a message box instead of reconciling. The form is hidden and closed before
            ' ExpPkStm2 is shown.
            MsgBox("此批沒有出任何貨 !!!!")
            Me.Visible = False
            Me.Close()
            ' Control returns to ExpPkStm2, as in PkInPiRcChk; without PIQT "CMB" Cmd0Trn is set to "2"
            ' first.
            If PIQT = "CMB" Then
                ExpPkStm2.Show()
            Else
                Cmd0Trn = "2" : ExpPkStm2.Show()
            End If
        End If
    End Sub
End Class
