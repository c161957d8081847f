' Reconciles the shipped quantities of one packing-list batch (Rs1) against the item rows of each
' order (Rs3), and for the CAC and PAY print forms against Rs4 as well. Pass one normalises each
' Rs1 line, resets the matching Rs3 row's PSHQTY, PKNO and BQ slot, and copies the item's
' descriptive and price fields onto the line. Pass two adds each line's quantity back into PSHQTY,
' records PKNO in a PK01–PK10 slot, recomputes TSHQTY and updates or inserts the Rs4 row. Rs3 is
' closed and reopened whenever the order number or department directory changes, with NewPiDir set
' just before each OpenRs3 call. The work ends by setting directory globals and calling AcntCac,
' while every failure path closes connections and returns to EXPALL.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub PkInPiRcChk()
        ' EE1 starts empty and becomes "STOP" only when pass one meets an item record number
        ' beyond the order's row count, which ends the method after that loop.
        EE1 = ""
        Text = " *********  系統開啟檔案 [1] ************"
        ' An empty batch is rejected before any other recordset is opened, so only Rs1 and Conn1
        ' need closing by hand here before CloseRsConn and the return to EXPALL.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
            Rs1.Close()
            Conn1.Close()
            ' RsOp1 is cleared so later open/close checks treat Rs1 as already closed.
            RsOp1 = "N"
            CloseRsConn()
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' For ADVFA only the empty-batch check below runs, and no item rows are reconciled or
        ' passed to AcntCac.
        If PRTFORM <> "ADVFA" Then
            OpenRs3()
            Text = " *****************  系統開啟檔案 [A] ********************"

            ' Only the CAC and PAY forms touch Rs4, so it is opened just for them and only if
            ' RsOp4 shows it is not already open.
            If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                MTN = "Y"
                Text = " *********  系統開啟檔案 [A] ************"
                If RsOp4 <> "Y" Then OpenRs4()
            End If

            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            ' ODBGN is cleared to "N" whenever pass one reopens Rs3 for another order or
            ' directory, which tells the code between the passes to reopen Rs3 on the starting
            ' order.
            ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                ' Requery picks up the current rows, and setting Index to PIODNB makes the walk
                ' follow that index, so lines of the same order come together and Rs3 is reopened
                ' only when the order number changes.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    ' Caption assignments like this one act only as progress markers on the form
                    ' while the loop runs.
                    Text = " ***********************************  系統開啟檔案 [A-1] ************"

                    ' Lines with a blank order number are skipped in this pass and get no quantity
                    ' or item data.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then

                        ' Under GoVer "SIN" the department is forced to "0", which falls through
                        ' to the default DistDir below.
                        If GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            ' A missing department is filled from DptChoose and written back to
                            ' OTR5, so pass two and the Rs4 insert read the same code for this
                            ' line.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If

                        ' When an end carton PK2 is given, Q is cartons times quantity per carton:
                        ' PK1 = 5, PK2 = 8, SQ = 12 gives (8 - 5 + 1) × 12 = 48, and S2 is set to
                        ' "-"; with no PK2, Q is just SQ.
                        If IsDBNull(Rs1.Fields("PK2").Value) = False AndAlso Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Update()
                        Else
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            Rs1.Update()
                        End If

                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        ' RCN on the packing line is the record number used to Seek the item row
                        ' in Rs3 and, with the order number, the Rs4 row.
                        PiRec = Rs1.Fields("RCN").Value

                        ' Department codes "1" to "10" pick DistDir1 to DistDir10 after trimming,
                        ' so OTR5 " 3 " selects DistDir3; any other code, including "0", uses
                        ' DistDir.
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

                        ' Pass one tracks the current order in OPINO2, apart from the OPINO used
                        ' by pass two, and also reopens when DEPTDIR differs from OldPiDir.
                        If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(PINO)
                            ODBGN = "N"
                            ' Rs3 is closed only if RsOp3 says it is open, and is then reopened
                            ' after NewPiDir and OPINO2 have been updated.
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                OpenRs3()
                            End If
                        End If

                        '===============================================================================
                        '找出裝箱單記錄號碼的記錄值
                        '===============================================================================
                        Text = " *********  系統開啟檔案 [3] ************"
                        ' The Seek looks up the item row whose key equals this line's record
                        ' number, and EOF afterwards means no such row exists.
                        Rs3.Seek(PiRec)
                        If Rs3.EOF = False Then
                            '===============================================================================
                            '將已配發數量 (PSHQTY) 的值設定為 0 ( 以便在 Update 時再修改此欄位內的值 )
                            '===============================================================================
                            Rs3.Fields("PSHQTY").Value = 0
                            '===============================================================================
                            '將已配發數量 (PKNO 及 BQ01 ~ BQ10 ) 的值設定為 0 ( 以便在 Update 時再修改此欄位內的值 )
                            '===============================================================================
                            Rs3.Fields("PKNO").Value = ""
                            '===============================================================================
                            'PACKING NO 是否已建立於其内部已配發數量 (PSHQTY) 尚未寫入
                            '===============================================================================
                            'OTP1 必須在此起始化為 N
                            VOTP1 = "N"
                            ' PK01–PK10 and BQ01–BQ10 are paired slots; the first slot holding the
                            ' current PKNO has its quantity zeroed, and setting dr to 11 ends the
                            ' For loop at that match.
                            For dr As Integer = 1 To 10
                                OTEXPN = "PK" & Format(dr, "00")
                                BB = "BQ" & Format(dr, "00")
                                If IsDBNull(Rs3.Fields(OTEXPN).Value) = False And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        VOTP1 = "Y"
                                        Rs3.Fields(BB).Value = 0
                                        dr = 11
                                    End If
                                End If
                            Next dr

                            ' FCTY is trimmed and written back on every item row this pass
                            ' touches.
                            Rs3.Fields("FCTY").Value = Trim(Rs3.Fields("FCTY").Value)
                            Rs3.Update()
                            ' The item row's PSHQTY is cleared too, so the second pass adds each
                            ' line's quantity to it from zero.
                            If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                                ' Rs4 is sought on the pair of trimmed order number and record
                                ' number, and a missing row is left for pass two to insert.
                                Rs4.Seek(New Object() {Trim(PINO), PiRec})
                                If Rs4.EOF = False Then
                                    Rs4.Fields("PSHQTY").Value = 0
                                    Rs4.Update()
                                End If
                            End If
                        Else
                            ' An item number past the row count stops the whole run: with 12 item
                            ' rows, a line pointing at 15 shows the message and exits the loop.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                EE1 = "STOP"
                                PiRec = 0
                                Exit Do
                            Else
                                ' A number within range but not found only zeroes PiRec, so the
                                ' copy below is skipped and the line keeps its old item data.
                                PiRec = 0
                            End If
                        End If

                        ' Item data is copied only after a successful Seek, so Rs3 is positioned
                        ' on the row matching this line.
                        If Trim(PINO) <> "" And PiRec <> 0 Then
                            ' Descriptive, unit, factory and price fields flow from the item row
                            ' into the packing line, so the line mirrors the item row.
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
                            ' One Update commits all the copied fields for this line together.
                            Rs1.Update()
                        End If

                    End If

                    Rs1.MoveNext()
                Loop

                '===============================================================================
                '若有錯誤則跳出程式 !!!
                '===============================================================================
                If EE1 = "STOP" Then
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                    Exit Sub
                End If

                ' If pass one moved Rs3 to another order or directory, it is reopened on OPINO
                ' with OldPiDir, so pass two begins from the same file the method started with.
                If ODBGN = "N" Then
                    If RsOp3 = "Y" Then
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                    End If
                    ODBGN = "Y"
                    PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If

                '===============================================================================
                '若有裝箱單號碼則更新內部其他資料 ( ITMNO , ETC )
                '===============================================================================
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    Text = " ***********************************  系統開啟檔案 [A-1] ************"

                    ' A null Q is stored as 0 so the additions below never see DBNull.
                    If IsDBNull(Rs1.Fields("Q").Value) = True Then Rs1.Fields("Q").Value = 0
                    Rs1.Update()

                    If Rs1.Fields("Q").Value <> 0 Then
                        ' TEMPQ holds this line's quantity for the additions to Rs3 and Rs4 below.
                        TEMPQ = Rs1.Fields("Q").Value
                    Else
                        TEMPQ = 0
                    End If

                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then

                        If GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            ' Same department fill as pass one, which normally finds OTR5 already
                            ' set and just reads it.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If

                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value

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
                        ' Pass two tracks its current order in OPINO and reopens Rs3 whenever the
                        ' order or DEPTDIR changes.
                        If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                            ODBGN = "Y"
                            NewPiDir = DEPTDIR
                            OPINO = Trim(PINO)
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                            End If
                            OpenRs3()
                        End If

                        '===============================================================================
                        '找出裝箱單記錄號碼的記錄值
                        '===============================================================================
                        Text = " *********  系統開啟檔案 [3] ************"
                        ' If the Seek fails here, neither Rs3 nor Rs4 is updated for this line.
                        Rs3.Seek(PiRec)
                        If Rs3.EOF = False Then
                            '===============================================================================
                            '將已配發數量 (PSHQTY) 加入 TEMPQ 的值
                            '===============================================================================
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            '===============================================================================
                            'PACKING NO 是否已建立於其内部已配發數量 (PSHQTY) 尚未寫入
                            '===============================================================================
                            Rs3.Fields("PKNO").Value = PKNO
                            ' The item row is stamped with the packing number, its own record
                            ' number and the trimmed order number before the slot scan reads it.
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            Rs3.Update()
                            'OTP1 必須在此起始化為 N
                            VOTP1 = "N"
                            ' For Para "CMB" the PK/BQ slots and TSHQTY are left as pass one and
                            ' the update above left them.
                            If Para <> "CMB" Then
                                ' The scan stops at the first slot that either holds PKNO, whose
                                ' BQ is set to the running PSHQTY, or is empty, which is claimed
                                ' for PKNO: with PK01 "A", PK02 empty and PKNO "B", PK02 becomes
                                ' "B"; if all ten hold other numbers, nothing is recorded.
                                For dr As Integer = 1 To 10
                                    OTEXPN = "PK" & Format(dr, "00")
                                    BB = "BQ" & Format(dr, "00")
                                    If IsDBNull(Rs3.Fields(OTEXPN).Value) = False And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            VOTP1 = "Y"
                                            ' BQ takes the running PSHQTY rather than TEMPQ, so
                                            ' after lines of 20 and 30 on one item the slot ends
                                            ' at 50, not 30.
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            dr = 11
                                        End If
                                    Else
                                        If VOTP1 = "N" Then
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            dr = 11
                                        End If
                                    End If
                                Next dr
                                ' TSHQTY is the sum of all ten BQ slots, so with BQ01 = 30, BQ02 =
                                ' 50 and the rest 0 it becomes 80.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value _
                                                           + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value _
                                                           + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value _
                                                           + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value _
                                                           + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                Rs3.Update()
                            End If

                            '===============================================================================
                            '驗貨档已配發數量 (TSHQTY) &  (PSHQTY)
                            '===============================================================================

                            If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                                ' VOTP1 now carries the Rs4 outcome: "Y" when the row was found
                                ' and updated, "N" when a row must be inserted, and "X" when the
                                ' line's RCN is 0, which skips Rs4.
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        ' Requery makes rows inserted for earlier lines in this
                                        ' pass visible to the Seek, so a second line for the same
                                        ' order and record adds to that row.
                                        Rs4.Requery()
                                        Rs4.Seek(New Object() {Trim(PINO), PiRec})
                                        If Rs4.EOF = False Then
                                            Text = " *********  系統開啟檔案 [4] ************"
                                            ' The Rs4 row was zeroed in pass one, so this builds
                                            ' its PSHQTY from the batch lines just as Rs3 does.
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

                                ' A missing Rs4 row is built from the current Rs3 row, with ITMREC
                                ' taken from Rs4's record count plus one.
                                If VOTP1 = "N" Then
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
                                    Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                                    ' A new row starts PSHQTY at this line's quantity, and later
                                    ' lines with the same key find it and add to it.
                                    Rs4.Fields("PSHQTY").Value = TEMPQ
                                    Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                    Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                    Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                    ' The key fields take the loop's PINO and the department code
                                    ' found for this line.
                                    Rs4.Fields("PINO").Value = PINO
                                    Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                    Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                    Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                    Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                    Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                    Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                    Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                    Rs4.Fields("OTR5").Value = DEPTCODE
                                    ' Every field still null after the copy is set to "" for
                                    ' adVarWChar columns and to 0 for any other type before the
                                    ' row is saved.
                                    Dim FCTN As Integer = Rs4.Fields.Count - 1
                                    For GF As Integer = 0 To FCTN
                                        If IsDBNull(Rs4.Fields(GF).Value) = True Then
                                            If Rs4.Fields(GF).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(GF).Value = ""
                                            Else
                                                Rs4.Fields(GF).Value = 0
                                            End If
                                        End If
                                    Next GF
                                    Rs4.Update()
                                End If
                            End If

                        End If
                    Else
                        ' Blank-order lines clear PINO and PiRec so later code does not see values
                        ' from the previous line.
                        PINO = ""
                        PiRec = 0
                    End If

                    Text = " *********  系統開啟檔案 [1] ************"
                    Rs1.MoveNext()
                Loop

                ' PINO is restored from PPINO, and the OPERATE and SHIPPING directories are
                ' rebuilt from DistDir before AcntCac runs.
                PINO = Trim(PPINO)
                OperDir = DistDir & "OPERATE\"
                PkDir = DistDir & "SHIPPING\"
                OPIDIR = DistDir & "OPERATE\PI-FILE\"
                OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
                AcntCac()

            Else
                ' Reached only if Rs1 shows no records at this point.
                MsgBox("此批沒有出任何貨 !!!!")
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
        Else
            ' A non-empty ADVFA batch falls through to the end of the method with nothing else
            ' done.
            If Rs1.RecordCount > 0 Then
            Else
                MsgBox("此批沒有出任何貨 !!!!")
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
        End If

    End Sub


End Class
