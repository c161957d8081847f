' Reconciles a packing list (Rs1) with the order records (Rs3) it ships from, in two passes over
' Rs1 sorted by PIODNB. The first pass recomputes each row's totals from its carton range and
' clears the shipped quantity and this packing number's box slot on the matching Rs3 record. It
' also copies that record's numbers, descriptions and prices onto the row. The second pass sums
' weights, measurement and cartons, builds a per-unit quantity table in Rs8, and adds each row's
' quantity back into Rs3. For some print forms it also keeps Rs4, with one row per order and
' source record. An out-of-range RCN stops the run and returns to EXPALL; otherwise price totals
' are computed for two forms and PkInvPrtKind is called for every form except PIPFT and PRCADJ.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form
#Region "MANAULY ADD SUB"


    ''' <summary>
    ''' Works only through shared variables rather than parameters: Rs1 and Rs2 must already be open
    ''' before the call, and the results are left in the updated tables, the TT totals and whichever
    ''' form is shown at the end.
    ''' </summary>
    Sub PkInvChkAll()
        ' CC is the abort flag tested after the first pass; clearing it keeps a STOP left by an
        ' earlier run from closing the form this time.
        CC = ""    '1091114

        ' Rs6 is the unit table searched by UNIT to refresh CUNIT in the first pass, Rs8 collects
        ' per-unit quantity totals in the second, and Rs3 is the order record table that is
        ' reopened whenever the order or department directory changes.
        OpenRs6()

        OpenRs8()
        OpenRs3()

        Text = " *****************  系統開啟檔案 [3] ********************"
            ' Only these print forms get Rs4 opened; the second pass tests the same list before it
            ' touches Rs4, so the two lists must stay in step or Rs4 would be used without being
            ' opened.
            If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Or PRTFORM = "INPRNT" Or PRTFORM = "ORIGEN" Or PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or PRTFORM = "PRCADJ" Then
                MTN = "Y"
                Text = " *********  系統開啟檔案 [4] ************"
                OpenRs4()

            End If

            ' Grand totals for net weight, gross weight, measurement and package count start at
            ' zero here and are only added to in the second pass.
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0

        ' ODBGN turns to N when the first pass reopens Rs3 for another order or directory, which
        ' tells the code after the loop to reopen Rs3 again before the second pass.
        ODBGN = "Y"

        ''RS1 AS PACKING-LIST , RS3 AS PI-DB ,RS4 AS PINV-QTY TEMP-DBF
        ''
        If Rs1.RecordCount > 0 Then
            ' Requery reloads Rs1 before the walk, and the PIODNB index orders rows by order
            ' number, keeping rows of one order together so Rs3 is reopened only when the order
            ' changes.
            Rs1.Requery()

            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()

            ' First pass: each row with a non-blank PIODNB and OTR1 not marked * gets its totals
            ' rebuilt and its order record's shipped amounts cleared, ready for the second pass to
            ' add them up again.
            Do While Not Rs1.EOF
                Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD keeps the row's ITMREC only so the error message below can name the faulty
                ' packing row.
                DD = Rs1.Fields("ITMREC").Value
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then

                    '1091001
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()

                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)


                        End If
                    End If


                    ' A positive PK2 means the row covers cartons PK1 to PK2, and the count PK2 -
                    ' PK1 + 1 scales quantity, weights and measurement. Example: PK1 3, PK2 7, SQ
                    ' 10, NW 1.2 gives 5 cartons, Q 50, TNW 6.
                    If IsDBNull(Rs1.Fields("PK2").Value) = False AndAlso Rs1.Fields("PK2").Value > 0 Then
                        Rs1.Fields("S2").Value = "-"

                        Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value                               '20091001
                                                '#1060830   Replace PSQ WITH Q
                        Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)                      '1040622
                                                '#1060830   Replace PNW WITH TNW
                        Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)                      '1040622
                                                '#1060830   Replace PGW WITH TGW
                        If FRTCAC = "2" Then

                            ' With FRTCAC 2 measurement keeps four decimals, otherwise two, and
                            ' MEA is rounded before it is multiplied. Example with MEA 0.0213 and
                            ' 5 cartons: four decimals give 0.1065, two decimals give 0.02 times 5
                            ' = 0.10.
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)       '1101122

                        Else
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If                    '20091001
                                            '#1060830  Replace PMEA WITH TMEA
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Update()
                    Else
                        ' Without a positive PK2 the row stands for one carton at most, so its
                        ' per-carton values become its totals unchanged.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        '#1060830  Replace PMEA WITH TMEA
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value

                        ' CTN1 is 1 when a single carton number is given and 0 when PK1 is null or
                        ' zero, so rows without a carton number add no cartons.
                        If Not IsDBNull(Rs1.Fields("PK1").Value) AndAlso Rs1.Fields("PK1").Value > 0 Then        '-----------' 1020620 ' 
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If                                                   '-----------' 1020620 ' 

                        Rs1.Update()

                    End If
                    ' PINO and PiRec name the order and the record inside it that this packing row
                    ' draws from; RCN is matched against the ITMREC index of Rs3 below.
                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    PiRec = Rs1.Fields("RCN").Value

                    ' Codes 1 to 10 map to DistDir1 to DistDir10; any other code, including the
                    ' SIN version's 0, falls back to DistDir. The second pass repeats this mapping
                    ' and must give the same directory for the same code.
                    If Trim(DEPTCODE) = "2" Then
                        DEPTDIR = DistDir2                                   '1080406
                    ElseIf Trim(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3                                   '1080406
                    ElseIf Trim(DEPTCODE) = "4" Then
                        DEPTDIR = DistDir4                                   '1080406
                    ElseIf Trim(DEPTCODE) = "5" Then
                        DEPTDIR = DistDir5                                   '1080406
                    ElseIf Trim(DEPTCODE) = "6" Then
                        DEPTDIR = DistDir6                                   '1080406
                    ElseIf Trim(DEPTCODE) = "7" Then
                        DEPTDIR = DistDir7                                   '1080406
                    ElseIf Trim(DEPTCODE) = "8" Then
                        DEPTDIR = DistDir8                                   '1080406
                    ElseIf Trim(DEPTCODE) = "9" Then
                        DEPTDIR = DistDir9                                   '1080406
                    ElseIf Trim(DEPTCODE) = "10" Then
                        DEPTDIR = DistDir10                                   '1080406

                    ElseIf Trim(DEPTCODE) = "1" Then
                        DEPTDIR = DistDir1                                   '1080406
                    Else
                        DEPTDIR = DistDir                                   '1080406
                    End If

                    ' Rs3 holds one order from one directory at a time, so any change of order
                    ' number or directory closes and reopens it. OPINO2 is this pass's own
                    ' tracker, separate from the OPINO used by the second pass; OldPiDir is only
                    ' read in this method.
                    If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ODBGN = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        OpenRs3()
                    End If

                    Text = " *********  系統開啟檔案 [3] ************"
                    '
                    '--PI-FILE-mdb產品台帳，子檔，PK01---PK15，HANDBOOK 至多可以用15箱，每箱最多12碼
                    '
                    Rs3.Requery()

                    Rs3.Index = "ITMREC"

                    ' Finds the order record whose ITMREC equals the row's RCN; when nothing
                    ' matches, Rs3 is left at EOF and control goes to the range check below.
                    Rs3.Seek(PiRec, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs3.EOF = False Then
                        ' Zeroing the shipped quantity here lets the second pass add every row's
                        ' quantity from scratch; without it, each rerun would stack the same
                        ' quantities on top of the previous run's.
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        ' A blank unit defaults to PCS with CUNIT PCE before the unit lookup in
                        ' Rs6 below.
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        ' A zero UPBRANCH takes the record's QUP, so the later copies to Rs1 and
                        ' Rs4 carry that price instead of zero.
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If

                        Rs3.Update()

                        ' PK01 to PK15 hold packing numbers and BQ01 to BQ15 the quantity shipped
                        ' under each. Only the slot holding the current PKNO is reset to 0, so
                        ' quantities recorded under other packing lists are kept.
                        For S1 As Integer = 1 To 15
                            OTEXPN = "PK" + Format(S1, "00")
                            BB = "BQ" + Format(S1, "00")

                            If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO Then

                                    Rs3.Fields(BB).Value = 0

                                    ' Setting the loop variable to 16 makes Next step it past 15
                                    ' and end the loop, so only the first matching slot is
                                    ' cleared.
                                    S1 = 16
                                End If
                            End If
                        Next S1

                        Rs3.Update()
                        ' The unit is looked up in Rs6 to replace CUNIT; if the unit is missing
                        ' there, CUNIT keeps its current value, such as PCE from the default
                        ' above.
                        MU = Rs3.Fields("UNIT").Value
                        '
                        '--UNIT-mdb單位檔開啟
                        '-----------------------------
                        Rs6.Requery()

                        Rs6.Index = "UNIT"

                        Rs6.Seek(MU, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs6.EOF = False Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If
                        If PRTFORM = "PIPFT" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or PRTFORM = "HKSINV" Then
                            '
                            '--TEMP1-dbf # S -------
                        End If
                    Else
                        ''' Rs4 AS PACKING-LIST TEMP-1 INVOICE FILE
                        If PiRec > Rs3.RecordCount Then
                            ' An RCN larger than the order's record count cannot point at a real
                            ' record, so the user is told to delete this packing row and insert
                            ' the correct one. Example: an order with 12 records and RCN 15 stops
                            ' here. Exit Do leaves all later rows unprocessed, and CC STOP makes
                            ' the code after the loop close the form.
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")  ''' Rs4 AS PACKING-LIST TEMP-1 INVOICE FILE
                            CC = "STOP"
                            PiRec = 0
                            Exit Do

                        Else
                            ' An RCN inside the range that still is not found, such as 0, is not
                            ' fatal: PiRec 0 only skips copying order data onto this row.
                            PiRec = 0
                        End If
                    End If
                    ''''''''1060401''''''''''''''''''''''

                    If Trim(PINO) <> "" And PiRec <> 0 Then                                       '20091004

                        ' Copies the order record's numbers, model, descriptions, units, factory
                        ' and prices onto the packing row; this runs only when the seek above
                        ' found the record.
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
                        '1080219
                        Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value

                        Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value
                        '#1060104
                        Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                        Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value

                        If CaseType = "HKS" Then
                            ' Only in the HKS case does a null or zero UPBRANCH on the row take
                            ' the order's QUP here; the second pass applies the same default in
                            ' every case.
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) = True OrElse Rs1.Fields("UPBRANCH").Value = 0 Then

                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                        End If

                    End If
                    '-----------------

                    Rs1.Update()

                End If

                Rs1.MoveNext()

            Loop

            ' On STOP the packing list, order and Rs2 tables and their connections are closed,
            ' then the form closes and EXPALL is shown, with no totals computed and nothing
            ' printed.
            If CC = "STOP" Then

                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"

                Rs3.Close()
                Conn3.Close()
                RsOp3 = "N"

                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"

                CloseRsConn()

                Me.Close()
                EXPALL.Show()


            Else

                ' If the first pass switched Rs3 to another order or directory, Rs3 is reopened
                ' with OPINO and OldPiDir before the second pass, and ODBGN goes back to Y.
                If ODBGN = "N" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"

                    ODBGN = "Y"
                    PINO = Trim(OPINO)

                    NewPiDir = OldPiDir
                    OpenRs3()

                End If

                ' Second pass over the same rows in PIODNB order. Only OTR1 * is skipped here, so
                ' rows with a blank PIODNB still count toward weights, packages and unit totals
                ' even though they update no order record.
                Rs1.Requery()

                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()

                '-----
                Do While Not Rs1.EOF



                    Text = " ***********************************  系統開啟檔案 [1] ************"

                    If Rs1.Fields("OTR1").Value <> "*" Then
                        ' TEMPQ carries the row's quantity into Rs8, Rs3 and Rs4 below.
                        If Rs1.Fields("Q").Value <> 0 Then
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

                        ' A carton range adds PK2 - PK1 + 1, a lone PK1 adds 1, and no carton
                        ' number adds nothing. Example: rows 3-7 and 8 give TTPKG 5 + 1 = 6. This
                        ' test uses PK2 <> 0 where the first pass used PK2 > 0.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1

                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1

                            End If
                        End If

                        ' Rs8 keeps one row per unit with its summed quantity: a new unit gets
                        ' ITMREC equal to the record count plus one and starts at TEMPQ, and an
                        ' existing unit adds TEMPQ to UNITQ. Example: PCS rows of 50 and 20 give
                        ' UNITQ 70.
                        MU = Rs1.Fields("UNIT").Value

                        ' Requery before the seek makes units added for earlier rows visible, so a
                        ' unit is not added twice.
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        Rs8.Seek(MU, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = True Then
                            Rs8.AddNew()
                            Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                            Rs8.Fields("UNIT").Value = MU
                            Rs8.Fields("CUNIT").Value = Rs1.Fields("CUNIT").Value
                            '1120911
                            Rs8.Fields("UNITQ").Value = TEMPQ

                            Rs8.Update()

                        Else
                            Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ                    '-------------------------' 20190706'
                            Rs8.Update()

                        End If

                        '*****計算   xxxxxxxxxxxxxxxxxxxxxxxxxxxxx******xxxxxxxxxxxxxxxxxxx***********************


                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            ' The department code and directory are worked out again as in the
                            ' first pass; since OTR5 was saved there, the stored code is normally
                            ' read here.
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                If IsDBNull(Rs1.Fields("OTR5").Value) = True Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If

                            ' SHPBTH is the batch value written to new Rs4 rows; a null or blank
                            ' OTR4 gives 0.
                            If IsDBNull(Rs1.Fields("OTR4").Value) = True OrElse Trim(Rs1.Fields("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields("OTR4").Value

                            End If

                            PINO = Trim(Rs1.Fields("PIODNB").Value)

                            PiRec = Rs1.Fields("RCN").Value

                            If Trim(DEPTCODE) = "2" Then
                                DEPTDIR = DistDir2                                   '1080406
                            ElseIf Trim(DEPTCODE) = "3" Then
                                DEPTDIR = DistDir3                                   '1080406
                            ElseIf Trim(DEPTCODE) = "4" Then
                                DEPTDIR = DistDir4                                   '1080406
                            ElseIf Trim(DEPTCODE) = "5" Then
                                DEPTDIR = DistDir5                                   '1080406
                            ElseIf Trim(DEPTCODE) = "6" Then
                                DEPTDIR = DistDir6                                   '1080406
                            ElseIf Trim(DEPTCODE) = "7" Then
                                DEPTDIR = DistDir7                                   '1080406
                            ElseIf Trim(DEPTCODE) = "8" Then
                                DEPTDIR = DistDir8                                   '1080406
                            ElseIf Trim(DEPTCODE) = "9" Then
                                DEPTDIR = DistDir9                                   '1080406
                            ElseIf Trim(DEPTCODE) = "10" Then
                                DEPTDIR = DistDir10                                   '1080406

                            ElseIf Trim(DEPTCODE) = "1" Then
                                DEPTDIR = DistDir1                                   '1080406
                            Else
                                DEPTDIR = DistDir                                   '1080406
                            End If
  
                            ' Reopens Rs3 on a change of order or directory, tracking the order in
                            ' OPINO; ODBGN is set to Y because this pass leaves Rs3 on its own
                            ' last order.
                            If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR

                                OPINO = Trim(PINO)

                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"

                                OpenRs3()
                            End If

                            Text = " *********  系統開啟檔案 [3] ************"

                            ' Requery before the seek so the record reflects the first pass's
                            ' resets and any reopen above.
                            Rs3.Requery()                                       ' 20090808--AAA0010029

                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs3.EOF = False Then

                                ' Adds this row's quantity to the shipped total that the first
                                ' pass set to 0, so after the pass PSHQTY is the sum over every
                                ' packing row pointing at this record. PKNO, SRCN and PINO record
                                ' the last packing list and source that touched it.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ

                                Rs3.Fields("PKNO").Value = Trim(PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(PINO)
                                If Rs3.Fields("UPBRANCH").Value = 0 Then

                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If

                                Rs3.Update()


                                ' Box slots are skipped when PIQT is CMB. Otherwise the first slot
                                ' already holding PKNO gets TEMPQ added, or the first empty slot
                                ' is claimed for PKNO with TEMPQ, while slots holding other
                                ' packing numbers are passed over. If all 15 hold other numbers,
                                ' the quantity goes into no slot.
                                If PIQT <> "CMB" Then
                                    For S As Integer = 1 To 15
                                        OTEXPN = "PK" + Format(S, "00")
                                        BB = "BQ" + Format(S, "00")
                                        If IsDBNull(Rs3.Fields(OTEXPN).Value) = False AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                S = 16
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            S = 16
                                        End If
                                    Next S


                                    ' TSHQTY totals all 15 slots, covering every packing list
                                    ' recorded on this order record. Example: BQ01 30 for list A
                                    ' and BQ02 20 just claimed for list B give 50.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value   '1060109
                                    Rs3.Update()

                                End If

                                '#1060104
                                If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Or PRTFORM = "INPRNT" Or PRTFORM = "ORIGEN" Or PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or PRTFORM = "PRCADJ" Then
                                    ' VOTP1 records what happened with Rs4: Y when a row for this
                                    ' order and source record already existed and was increased, N
                                    ' when none exists and one must be added, and X when RCN is 0,
                                    ' in which case nothing is done.
                                    If Rs1.RecordCount > 0 Then
                                        AA = Rs1.Fields("ITMREC").Value
                                        If Rs1.Fields("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            Rs4.Index = "PINOSRCN"
                                            ' PINOSRCN is a two-column index, so the key is passed
                                            ' as an array of order number and source record. Rs4
                                            ' therefore holds one row per pair, and later packing
                                            ' rows for the same record add into it.
                                            Rs4.Seek(New Object() {Trim(PINO), PiRec}, ADODB.SeekEnum.adSeekFirstEQ)
                                            If Rs4.EOF = False Then

                                                Text = " *********  系統開啟檔案 [4] ************"

                                                Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + TEMPQ
                                                Rs4.Update()

                                                VOTP1 = "Y"

                                            Else
                                                VOTP1 = "N"
                                            End If
                                        Else

                                            VOTP1 = "X"
                                        End If
                                        '#1060103
                                    Else

                                        VOTP1 = "Y"
                                    End If

                                    If VOTP1 = "N" Then
                                        ' Every column of a new Rs4 row is preset first:
                                        ' adVarWChar columns to an empty string and any other type
                                        ' to 0. This keeps later additions such as PSHQTY + TEMPQ
                                        ' and the price totals below from meeting a null.
                                        Rs4.AddNew()

                                        For CK As Integer = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields.Item(CK).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields.Item(CK).Value = ""
                                            Else
                                                Rs4.Fields.Item(CK).Value = 0
                                            End If
                                        Next CK

                                        ' ITMREC numbers the new row as the record count plus one;
                                        ' this Update saves the preset row before the copied
                                        ' values are set and saved by the second Update.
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

                                        '10808222

                                        If CaseType = "RT" Then
                                            ' In the RT case the customs code comes from the
                                            ' packing row's HSCODE when that is not blank,
                                            ' otherwise it stays empty as preset; every other case
                                            ' copies CCDE from the order record.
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
                                        ' The new row starts its shipped quantity at this row's
                                        ' TEMPQ rather than the order record's running PSHQTY;
                                        ' later packing rows with the same key add to it through
                                        ' the seek above.
                                        Rs4.Fields("PSHQTY").Value = TEMPQ
                                        Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                        Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value

                                        Rs4.Fields("BATCH").Value = SHPBTH            ''''''''1080108

                                        Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                        Rs4.Fields("PINO").Value = PINO
                                        Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                        Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                        Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                        Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                        Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                        Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                        Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                        ' OTR5 stores the department code so the Rs4 row carries
                                        ' the code used to choose its order's directory.
                                        Rs4.Fields("OTR5").Value = DEPTCODE                 ''''''''1080402
                                        Rs4.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                        Rs4.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                        Rs4.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                        Rs4.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                        Rs4.Update()

                                    End If
                                End If
                            Else
                                ' When the order record is not found, clearing PINO and PiRec
                                ' makes the copy below skip this row.
                                PINO = ""                           ''''''''1080402
                                PiRec = 0
                            End If
                        Else
                            ' A blank PIODNB likewise leaves PINO and PiRec cleared so nothing is
                            ' copied.
                            PINO = ""                           ''''''''1080402
                            PiRec = 0

                        End If

                        Text = " *********  系統開啟檔案 [4] ************"

                        ' The same copy of order data onto the packing row as in the first pass,
                        ' taken after Rs3 has been updated for this row.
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

                            ' Here the UPBRANCH default applies in every case, not only HKS as in
                            ' the first pass.
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) = True OrElse Rs1.Fields("UPBRANCH").Value = 0 Then

                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                        End If

                        Rs1.Update()
                    End If

                    Rs1.MoveNext()
                Loop

                ' PINO goes back to PPINO after the loop left it on the last row's order, and the
                ' operate and shipping paths are rebuilt under the base DistDir, whatever
                ' department directories were used above.
                PINO = Trim(PPINO)
                '------------------------------------------
                OperDir = DistDir + "OPERATE\"                      ''---- ADVANCE WITH DIR

                PkDir = DistDir + "SHIPPING\"                       '---- ADVANCD WITH DIR

                OPIDIR = DistDir + "OPERATE\PI-FILE\"               '---- ADVANCD WITH DIR

                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"             '---- ADVANCD WITH DIR
                '-----------------------------------------
                If PRTFORM = "JALRINEX" Or PRTFORM = "XLSCBC" Then           '20091126 ' 20091208
                    ' For JALRINEX and XLSCBC, each Rs4 row adds unit price times PSHQTY for four
                    ' prices. MDCI picks the decimals the price is rounded to through Format$: 4,
                    ' 3, 1, or else 2, and the formatted text is turned back into a number for the
                    ' multiply. Example with MDCI 3: QUP 1.23456 formats as 1.235, and times 100
                    ' gives 123.5.
                    If Rs4.RecordCount > 0 Then
                        TAMT = 0
                        TAMTINV = 0
                        TAMTCBC = 0                                                    ''''''''1080408
                        TAMTUDR = 0                                                    ''''''''1080408
                        ' Rs4's position is wherever the last seek or add left it, so MoveFirst is
                        ' needed to sum every row.
                        Rs4.MoveFirst()
                        Do While Not Rs4.EOF

                            If MDCI = "4" Then                                         '20091030
                                TAMT = TAMT + (Format$(Rs4.Fields("QUP").Value, "####0.####") * Rs4.Fields("PSHQTY").Value)                '20101027
                                TAMTINV = TAMTINV + (Format$(Rs4.Fields("UPINV").Value, "####0.####") * Rs4.Fields("PSHQTY").Value)       ''''''''1080408 /20101112
                                TAMTCBC = TAMTCBC + (Format$(Rs4.Fields("UPCBC").Value, "####0.####") * Rs4.Fields("PSHQTY").Value)       ''''''''1080408 /20101112
                                TAMTUDR = TAMTUDR + (Format$(Rs4.Fields("UPUDR").Value, "####0.####") * Rs4.Fields("PSHQTY").Value)       ''''''''1080408 /20101112
                            Else
                                If MDCI = "3" Then
                                    TAMT = TAMT + (Format$(Rs4.Fields("QUP").Value, "#####0.###") * Rs4.Fields("PSHQTY").Value)                '20101027
                                    TAMTINV = TAMTINV + (Format$(Rs4.Fields("UPINV").Value, "#####0.###") * Rs4.Fields("PSHQTY").Value)   ''''''''1080408 ?/20101112
                                    TAMTCBC = TAMTCBC + (Format$(Rs4.Fields("UPCBC").Value, "#####0.###") * Rs4.Fields("PSHQTY").Value)   ''''''''1080408 /20101112
                                    TAMTUDR = TAMTUDR + (Format$(Rs4.Fields("UPUDR").Value, "#####0.###") * Rs4.Fields("PSHQTY").Value)   ''''''''1080408 /20101112
                                Else
                                    If MDCI = "1" Then                                         '20091030
                                        TAMT = TAMT + (Format$(Rs4.Fields("QUP").Value, "#######0.#") * Rs4.Fields("PSHQTY").Value)             '20101027
                                        TAMTINV = TAMTINV + (Format$(Rs4.Fields("UPINV").Value, "#######0.#") * Rs4.Fields("PSHQTY").Value)    '20101112
                                        TAMTCBC = TAMTCBC + (Format$(Rs4.Fields("UPCBC").Value, "#######0.#") * Rs4.Fields("PSHQTY").Value)    ''''''''1080408 ''''''''1080814                     '20101112
                                        TAMTUDR = TAMTUDR + (Format$(Rs4.Fields("UPUDR").Value, "#######0.#") * Rs4.Fields("PSHQTY").Value)    ''''''''1080408 /20101112 ''''''''1080814                     '20101112


                                    Else
                                        TAMT = TAMT + (Format$(Rs4.Fields("QUP").Value, "######0.##") * Rs4.Fields("PSHQTY").Value)
                                        TAMTINV = TAMTINV + (Format$(Rs4.Fields("UPINV").Value, "######0.##") * Rs4.Fields("PSHQTY").Value) ''''''''1080408 ?/20101112
                                        TAMTCBC = TAMTCBC + (Format$(Rs4.Fields("UPCBC").Value, "######0.##") * Rs4.Fields("PSHQTY").Value) ''''''''1080408 ?/20101112
                                        TAMTUDR = TAMTUDR + (Format$(Rs4.Fields("UPUDR").Value, "######0.##") * Rs4.Fields("PSHQTY").Value) ''''''''1080408 ?/20101112
                                    End If
                                End If
                            End If

                            Rs4.MoveNext()

                        Loop

                    End If

                End If

                ' PIPFT and PRCADJ end here without printing; every other form goes on to
                ' PkInvPrtKind once the totals and tables above are built.
                If PRTFORM = "PIPFT" Then     '1090112        '1080408
                    '-------------------------------
                Else
                    If PRTFORM = "PRCADJ" Then                                             '1080219

                        '-------------------------------
                    Else

                        '#1060104
                        PkInvPrtKind()
                    End If

                End If
            End If

        Else
            ' An empty packing list ends the run with a message that this batch shipped nothing.
            ' The form is hidden and closed, then ExpPkStm2 is shown for PIQT CMB; otherwise
            ' Cmd0Trn is set to 2 and the base form is shown.
            MsgBox("此批沒有出任何貨 !!!!")
            Me.Visible = False
            Me.Close()
            If PIQT = "CMB" Then
                ExpPkStm2.Show()
            Else
                Cmd0Trn = "2"
                MyBase.Show()
            End If
        End If


    End Sub

#End Region

End Class
