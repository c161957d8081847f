' Reconciles one batch of packing rows in Rs1 against order-line records in Rs3 and, for the CAC
' and PAY print forms, a quantity table in Rs4, then hands off to AcntCac. The work runs in two
' passes over Rs1. The first pass fills each row's quantity, department and PKNO, clears the
' batch's earlier quantity from the matching Rs3 line, and copies that line's descriptive fields
' onto the row. The second pass adds each row's quantity back into Rs3 and Rs4. Both passes reopen
' Rs3 whenever the order number or department directory changes, so the form-level variables PINO,
' NewPiDir, OldPiDir, OPINO, OPINO2 and the RsOp3 flag must stay consistent. An empty batch or a
' row pointing past the end of its order closes the form and shows EXPALL instead.
Imports ADODB
Partial Public Class ExpAcnt1
    Inherits Form

    ''' <summary>
    ''' Needs Rs1 open on the current batch, with PKNO, PKTRN, DistDir and its numbered variants,
    ''' and ExpTableStru.PRTFORM already set. Every step reads and writes form-level state rather
    ''' than taking arguments or returning a value.
    ''' </summary>
    Public Sub PkInPiRcChk()

        '-----   先檢查此批是否有資料   ------
        EE1 = ""
        ' Each stage writes its own bracketed tag to the form caption, so the caption always shows
        ' the last stage reached.
        Text = " *********  系統開啟檔案 [1] ************"
        ' An empty batch is reported and torn down. Rs1 and Conn1 are closed by hand and RsOp1 is
        ' set to "N" before CloseRsConn runs. The form is then hidden and closed, and EXPALL is
        ' shown again.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            CloseRsConn()
            Me.Visible = False
            Close()
            EXPALL.Show()
            Exit Sub
        End If

        ' The ADVFA form skips all reconciliation. The Else at the bottom only handles an empty
        ' batch for it.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' Rs3 is opened with whatever PINO and NewPiDir already hold. Each pass below reopens
            ' it when the order or directory changes.
            OpenRs3()
            Text = " *****************  系統開啟檔案 [A] ********************"
            ' Only CAC and PAY keep Rs4 in step. RsOp4 prevents opening Rs4 a second time if it is
            ' already open.
            If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
                MTN = "Y"
                Text = " *********  系統開啟檔案 [A] ************"
                If RsOp4 <> "Y" Then
                    OpenRs4()
                End If
            End If
            ' The running totals are reset before any row is read. This method does not add to
            ' them itself.
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0

            ' ODBGN starts as "Y" and becomes "N" the first time the first pass reopens Rs3. The
            ' code after the loop uses that to put Rs3 back in the state the second pass expects.
            ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                ' After Requery, rows are walked in PIODNB index order. When that index sorts by
                ' order number, rows of one order are adjacent, and the change test below reopens
                ' Rs3 once per order instead of once per row.
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    Text = " ***********************************  系統開啟檔案 [A-1] ************"
                    ' Rows with a blank order number are left untouched by this pass.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        ' The department code is "0" under GoVer "SIN". Otherwise it comes from
                        ' the row's OTR5. When OTR5 is null or blank, DptChoose is used and
                        ' written back, so the second pass reads the same code.
                        If GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If
                        ' When PK2 is positive, the row covers PK1 through PK2 inclusive, S2 gets
                        ' the "-" separator, and Q is the count times SQ. For example, PK1=3,
                        ' PK2=7, SQ=12 gives (7-3+1)*12=60. With PK2 null or not positive, Q is
                        ' just SQ.
                        If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                        Else
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        End If
                        ' THISPKNO and OTR4 are filled from PKNO and PKTRN only when THISPKNO is
                        ' null or blank. Rows already tagged keep their earlier values.
                        If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                            Rs1.Fields("THISPKNO").Value = PKNO
                            Rs1.Fields("OTR4").Value = PKTRN
                        Else
                            If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                Rs1.Fields("THISPKNO").Value = PKNO
                                Rs1.Fields("OTR4").Value = PKTRN
                            End If
                        End If
                        ' The row is saved before PINO and PiRec are read from it. The second pass
                        ' relies on the Q written here.
                        Rs1.Update()

                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        ' RCN is the key for Seek on Rs3. It is also checked against
                        ' Rs3.RecordCount when the Seek finds nothing.
                        PiRec = Rs1.Fields("RCN").Value
                        ' Codes "1" to "10" select DistDir1 to DistDir10. "0" (the SIN case) and
                        ' any other value fall through to the base DistDir.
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
                        ' A new order number, or a directory different from OldPiDir, forces Rs3
                        ' to be reopened. NewPiDir and OPINO2 are set before OpenRs3 runs. OPINO2
                        ' tracks only this pass, separately from OPINO in the second pass.
                        If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(PINO)
                            ODBGN = "N"
                            ' Rs3 is reopened here only if RsOp3 says it is open. In the second
                            ' pass, OpenRs3 is called regardless of the flag.
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                OpenRs3()
                            End If
                        End If

                        Text = " *********  系統開啟檔案 [3] ************"
                        ' Seek places Rs3 on the order line whose key is PiRec. EOF means no such
                        ' line exists in the currently opened order.
                        Rs3.Seek(PiRec)
                        If Not Rs3.EOF Then
                            ' The line's pushed quantity and PKNO are cleared before the second
                            ' pass adds them back. This makes the check repeatable: running it
                            ' twice does not double the quantity. A line shared by several rows is
                            ' simply cleared more than once.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            VOTP1 = "N"
                            ' Slots PK01 to PK15 hold packing numbers, and BQ01 to BQ15 hold the
                            ' matching quantities. Only the slot equal to PKNO has its quantity
                            ' zeroed. Setting DD to 16 ends the loop after that match, because
                            ' Next steps it to 17, past the limit of 15.
                            For DD As Integer = 1 To 15
                                OTEXPN = "PK" + Format(DD, "00")
                                BB = "BQ" + Format(DD, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        VOTP1 = "Y"
                                        Rs3.Fields(BB).Value = 0
                                        DD = 16
                                    End If
                                End If
                            Next
                            Rs3.Update()

                        Else
                            ' A record number beyond the order's record count is reported with the
                            ' row's ITMREC, and both passes stop. A smaller missing key only sets
                            ' PiRec to 0, so the field copy below is skipped for this row.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & Rs1.Fields("ITMREC").Value & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                EE1 = "STOP"
                                PiRec = 0
                                ' Exit Do leaves the first loop immediately, so later rows are
                                ' neither quantified nor copied before the STOP check below.
                                Exit Do
                            Else
                                PiRec = 0
                            End If
                        End If
                        ' The order line's codes, model, descriptions in all four groups, units,
                        ' factory and prices are copied onto the packing row. The batch then
                        ' reflects the order's current text. Rows with PiRec 0 keep what they had.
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
                            ' A single Update saves all the copied fields of the row together.
                            Rs1.Update()
                        End If


                    End If
                    Rs1.MoveNext()
                Loop
                ' A STOP closes the recordsets and returns to EXPALL before any quantity is added
                ' back. Rs3 lines handled before the bad row keep the zeroed PSHQTY written above.
                If EE1 = "STOP" Then
                    CloseRsConn()
                    Close()
                    EXPALL.Show()
                    Exit Sub
                End If
                ' If the first pass switched Rs3 to other orders, Rs3 is reopened for OPINO and
                ' OldPiDir. Those are the values the second pass compares against, so a first row
                ' matching them can use Rs3 without another reopen.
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
                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    Text = " ***********************************  系統開啟檔案 [A-1] ************"
                    ' A null Q becomes 0 and is saved. TEMPQ then carries the row's quantity into
                    ' both Rs3 and Rs4.
                    If IsDBNull(Rs1.Fields("Q").Value) Then
                        Rs1.Fields("Q").Value = 0
                    End If
                    Rs1.Update()
                    If Rs1.Fields("Q").Value <> 0 Then
                        TEMPQ = Rs1.Fields("Q").Value
                    Else
                        TEMPQ = 0
                    End If
                    ' This uses the same department and directory lookup as the first pass. OTR5
                    ' values written there are now read back instead of taking DptChoose again.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        If GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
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

                        ' Here a change resets ODBGN to "Y", updates OPINO, and always calls
                        ' OpenRs3 after closing any open Rs3.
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

                        Text = " *********  系統開啟檔案 [3] ************"
                        Rs3.Seek(PiRec)
                        If Not Rs3.EOF Then
                            ' Quantities accumulate. Because the first pass zeroed PSHQTY on each
                            ' line it found, two rows on one line with Q 60 and 40 leave PSHQTY at
                            ' 100. The line is also stamped with PKNO, its own record number in
                            ' SRCN, and the order number.
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            Rs3.Fields("PKNO").Value = PKNO
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            Rs3.Update()
                            VOTP1 = "N"
                            ' Under Para "CMB", the slot columns and TSHQTY are left unchanged.
                            If Para <> "CMB" Then
                                ' The loop uses the first slot, in order, that either equals PKNO
                                ' or is null or blank. A matching slot takes the running PSHQTY. A
                                ' blank slot is claimed with PKNO and PSHQTY. VOTP1 stays "N"
                                ' throughout because either case leaves the loop at once. If all
                                ' fifteen slots hold other numbers, nothing is recorded.
                                For DD As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(DD, "00")
                                    BB = "BQ" + Format(DD, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            VOTP1 = "Y"
                                            ' The slot gets PSHQTY rather than TEMPQ, so after the
                                            ' last row for a line it holds the whole batch total
                                            ' for that line.
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            DD = 16
                                        End If
                                    Else
                                        If VOTP1 = "N" Then
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                            DD = 16
                                        End If
                                    End If
                                Next
                                ' TSHQTY is recomputed as the sum of all fifteen slot quantities.
                                ' For example, BQ01=100, BQ02=60 and the rest 0 give 160.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                Rs3.Update()
                            End If

                            ' VOTP1 is reused as the Rs4 lookup result. "Y" means the record was
                            ' found and TEMPQ was added. "N" means it is missing and will be
                            ' created. "X" means the row's RCN is 0, and nothing is written.
                            If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then

                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        ' Rs4 is refreshed and then sought by a two-part key: the
                                        ' trimmed order number and PiRec.
                                        Rs4.Requery()
                                        Rs4.Seek(New Object() {Trim(PINO), PiRec})
                                        If Not Rs4.EOF Then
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
                                Else
                                    VOTP1 = "N"
                                End If
                                If VOTP1 = "N" Then
                                    ' A new Rs4 record first has every field set to "" (for
                                    ' adVarWChar) or 0 (for anything else), so no column starts
                                    ' null. It is numbered by ITMREC as the record count plus one
                                    ' and saved before the copy.
                                    Rs4.AddNew()
                                    For I As Integer = 0 To Rs4.Fields.Count - 1
                                        If Rs4.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs4.Fields(I).Value = ""
                                        Else
                                            Rs4.Fields(I).Value = 0
                                        End If
                                    Next I
                                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                    Rs4.Update()
                                    ' Most columns come from the Rs3 line positioned above, which
                                    ' already carries this batch's PKNO. PINO and OTR5 come from
                                    ' this method.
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
                                    ' PSHQTY starts at this row's quantity, not the Rs3 total.
                                    ' Later rows with the same key then add to it through the
                                    ' found branch.
                                    Rs4.Fields("PSHQTY").Value = TEMPQ
                                    Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                    Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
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
                                    Rs4.Fields("CRUSD").Value = Rs3.Fields("CRUSD").Value
                                    Rs4.Fields("CSTDLR").Value = Rs3.Fields("CSTDLR").Value
                                    Rs4.Update()

                                    ' Any value left null by the copy, from null Rs3 columns, is
                                    ' turned back into "" or 0. Each change is saved individually.
                                    For I As Integer = 0 To Rs4.Fields.Count - 1
                                        If IsDBNull(Rs4.Fields(I).Value) Then
                                            If Rs4.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(I).Value = ""
                                            Else
                                                Rs4.Fields(I).Value = 0
                                            End If
                                            Rs4.Update()
                                        End If
                                    Next I
                                End If
                            End If
                        End If
                    Else
                        ' Rows with a blank order number clear PINO and PiRec, so nothing from the
                        ' previous row carries past this one.
                        PINO = ""
                        PiRec = 0
                    End If
                    Text = " *********  系統開啟檔案 [1] ************"
                    Rs1.MoveNext()
                Loop
                ' After both passes, PINO is restored from PPINO, and the operate and shipping
                ' directories are rebuilt under DistDir. AcntCac is called only on this path.
                PINO = Trim(PPINO)
                OperDir = DistDir + "OPERATE\"
                PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"

                AcntCac()
            Else
                ' Reached only when Rs1 has no rows at this point. The method reports, closes the
                ' recordsets, hides and closes the form, and returns to EXPALL.
                MsgBox("此批沒有出任何貨 !!!!")
                CloseRsConn()
                Me.Visible = False
                Close()
                EXPALL.Show()
            End If
        Else
            ' For ADVFA, a non-empty batch ends here without reconciliation and without calling
            ' AcntCac. Only an empty batch is reported and closed.
            If Rs1.RecordCount > 0 Then
            Else
                MsgBox("此批沒有出任何貨 !!!!")
                CloseRsConn()
                Me.Visible = False
                Close()
                EXPALL.Show()
            End If

        End If

    End Sub

End Class
