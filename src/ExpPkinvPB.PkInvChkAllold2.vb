' Rebuilds the shipped quantities that link packing-list rows in Rs1 to order item rows in Rs3
' and, for a fixed list of print forms, to invoice lines in Rs4, then hands off to printing. A
' first pass over Rs1 recomputes each row's totals from its carton range and clears the shipped
' quantity on the matching Rs3 item. A second pass adds each row's quantity back onto Rs3, onto
' the per-unit totals in Rs8 and onto Rs4, and sums weights, measurement and cartons into TTNW,
' TTGW, TTMEA and TTPKG. Rs3 is closed and reopened when the order number or department directory
' changes, and form-level fields such as PiRec, DEPTDIR, CC and ODBGN carry state between the
' steps. At the end it totals the invoice amounts, asks the user to confirm when UPINV or UPCBC
' differs from QUP, and calls PkInvPrtKind unless the form is PIPFT or PRCADJ.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Trec as the Rs1 record count but never assigns it, and expects Rs1 and Rs2 with their
    ''' connections to be open, because the error path below closes all three recordsets without
    ''' opening them.
    ''' </summary>
    Sub PkInvChkAllold2()
        Dim K As Integer
        For K = 0 To 17
            ' The box names are built by plain concatenation, so K = 0 gives Text40, K = 10 gives
            ' Text410 and K = 17 gives Text417.
            Controls.Item("Text4" & CStr(K)).Text = "0"
        Next K
        ' Rs6 and Rs8 are opened before the loops because pass one looks units up in Rs6 and pass
        ' two adds per-unit totals into Rs8.
        OpenRs6()
        OpenRs8()
        ' CC is cleared so that only a record-count error found in pass one can leave it at STOP
        ' and abort this run.
        CC = ""
        ' Rs3 is opened once here; the loops below close and reopen it, resetting RsOp3 to N each
        ' time, when the order or department changes.
        OpenRs3()
        Call ShowProgressBar()
        ' The caption is a status line telling the user that file [3] is being opened.
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Only these print forms mark MTN as Y and open Rs4. The same list gates the Rs4 updates
        ' in pass two and the amount totals at the end, so a form added here must be added to both
        ' other lists too.
        If ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" Or ExpTableStru.PRTFORM = "INPRNT" _
            Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "INMAIL" _
            Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIPRT" _
            Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
            Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" _
            Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PRCPRT" _
            Or ExpTableStru.PRTFORM = "PRCMAIL" Or ExpTableStru.PRTFORM = "PRCEXCEL" _
            Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" _
            Or ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "NTURMK" _
            Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" _
            Or ExpTableStru.PRTFORM = "MEXICOPI" Then
            ExpTableStru.MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            OpenRs4()
        End If

        ' The weight, measurement and carton totals start at zero and are only added to in pass
        ' two, so pass one cannot count any row twice.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0

        ' ODBGN stays Y unless pass one reopens Rs3 for another order; N then tells the code after
        ' the loop to reopen Rs3 for ExpTableStru.OPINO before pass two starts.
        ODBGN = "Y" 'STOP 111*
        ' With no packing rows, the Else branch at the end shows a message that nothing shipped
        ' and leaves.
        If Trec > 0 Then
            ' Rs1 is requeried and walked in PIODNB index order, so rows of one order come
            ' together and Rs3 is reopened only when the order or directory changes from one row
            ' to the next.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            NowRec = 1
            While Rs1.EOF = False
                ' Progress is NowRec out of Trec as a percent: with Trec = 12 and NowRec = 3 the
                ' bar gets 25. The label shows the step number, the record total, the current
                ' record and the percent done.
                ProgressBar1.Value = (NowRec / Trec) * 100
                LabelBar.Text = "步驟 (1) 資料庫共有 " & CStr(Trec) & " 筆資料, " & vbCrLf &
                        "做到 第 " & CStr(NowRec) & " 筆. 完成 " & CStr(ProgressBar1.Value) & "%"
                ' DD keeps this row's ITMREC so that the error message below can name the bad
                ' packing row.
                DD = Rs1.Fields.Item("ITMREC").Value
                ' Rows with no order number, or with OTR1 set to *, are skipped in this pass; they
                ' are neither recomputed nor linked to Rs3.
                If Trim(Rs1.Fields.Item("PIODNB").Value) <> "" _
                    And Rs1.Fields.Item("OTR1").Value <> "*" Then
                    ' SIN builds use department 0, which falls through to DistDir below. Otherwise
                    ' a blank or null OTR5 is filled with DptChoose and saved, so pass two and
                    ' later runs read the same department.
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        If IsDBNull(Rs1.Fields.Item("OTR5")) Or Trim(Rs1.Fields.Item("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields.Item("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields.Item("OTR5").Value)
                        End If
                    End If

                    ' A positive PK2 means the carton range PK1..PK2, and quantity, weights and
                    ' measure are the per-carton values times the carton count. With PK1 = 5, PK2
                    ' = 8, SQ = 12 and NW = 2.5, the count is 4, Q = 48 and TNW = 10.
                    If IsDBNull(Rs1.Fields("PK2")) = False And Rs1.Fields.Item("PK2").Value > 0 Then
                        Rs1.Fields.Item("S2").Value = "-"
                        Rs1.Fields.Item("Q").Value = (Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1) * Rs1.Fields.Item("SQ").Value
                        Rs1.Fields.Item("TNW").Value = Math.Round((Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1) * Rs1.Fields.Item("NW").Value, 2)
                        Rs1.Fields.Item("TGW").Value = Math.Round((Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1) * Rs1.Fields.Item("GW").Value, 2)
                        ' FRTCAC 2 keeps four decimals in the measure, and any other value keeps
                        ' two. For MEA 0.12345 over 4 cartons, FRTCAC 2 gives 0.1235 x 4 = 0.494,
                        ' and the other setting gives 0.12 x 4 = 0.48.
                        If ExpTableStru.FRTCAC = "2" Then
                            Rs1.Fields.Item("TMEA").Value = Math.Round((Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1) * Math.Round(Rs1.Fields.Item("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields.Item("TMEA").Value = Math.Round((Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1) * Math.Round(Rs1.Fields.Item("MEA").Value, 2), 2)
                        End If
                        Rs1.Fields.Item("CTN1").Value = Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1
                        Rs1.Update()
                    Else
                        ' Without a range the row is treated as one carton's worth: the totals
                        ' equal the per-carton values. CTN1 is 1 only when PK1 is a positive
                        ' carton number, and 0 otherwise.
                        Rs1.Fields.Item("Q").Value = Rs1.Fields.Item("SQ").Value
                        Rs1.Fields.Item("TNW").Value = Rs1.Fields.Item("NW").Value
                        Rs1.Fields.Item("TGW").Value = Rs1.Fields.Item("GW").Value
                        Rs1.Fields.Item("TMEA").Value = Rs1.Fields.Item("MEA").Value
                        If IsDBNull(Rs1.Fields("PK1")) = False And Rs1.Fields.Item("PK1").Value > 0 Then
                            Rs1.Fields.Item("CTN1").Value = 1
                        Else
                            Rs1.Fields.Item("CTN1").Value = 0
                        End If
                        Rs1.Update()
                    End If

                    ' PINO and PiRec identify the order and the item within it; RCN is sought as
                    ' ITMREC in Rs3 below.
                    ExpTableStru.PINO = Trim(Rs1.Fields.Item("PIODNB").Value)
                    PiRec = Rs1.Fields.Item("RCN").Value

                    ' DEPTCODE picks the department directory. Codes 1 to 10 map to
                    ' DistDir1..DistDir10, and any other value, including 0 and blank, falls back
                    ' to DistDir, so 11 gives DistDir. The same ladder is repeated in pass two,
                    ' and the two copies must stay in step.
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
                    ' When the order or directory differs from the last one seen, Rs3 and its
                    ' connection are closed, RsOp3 is reset and Rs3 is reopened. ODBGN N records
                    ' that Rs3 no longer points at the caller's order.
                    If Trim(ExpTableStru.PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(ExpTableStru.PINO)
                        ODBGN = "N" 'STOP 111*
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        OpenRs3()
                    End If
                    ' Rs3 is requeried so the seek sees updates saved earlier in this loop, and is
                    ' then positioned by its ITMREC index on PiRec.
                    Rs3.Requery()
                    Rs3.Index = "ITMREC"
                    Rs3.Seek(PiRec)
                    If Rs3.EOF = False Then
                        ' Pass one zeroes PSHQTY and PKNO on each linked item, and below it zeroes
                        ' the BQ slot for this packing number, so that pass two adds each row's
                        ' quantity starting from zero. Without this reset the quantities would be
                        ' added on top of an earlier run's.
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        ' Blank units default to PCS with CUNIT PCE, and a zero UPBRANCH takes the
                        ' quoted price QUP.
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields.Item("UPBRANCH").Value = Rs3.Fields.Item("QUP").Value
                        End If
                        ' For RT cases, a blank CBCNBR is filled from NBR and a blank CODENBR from
                        ' PINBR.
                        If CaseType = "RT" Then
                            If Trim(Rs3.Fields("CBCNBR").Value) = "" Then
                                Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                            End If
                            If Trim(Rs3.Fields("CODENBR").Value) = "" Then
                                Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                            End If
                        End If

                        Rs3.Update()

                        ' Searches slots PK01..PK10 for the one holding this packing number and
                        ' zeroes its BQ quantity. Setting K = 11 ends the loop, because Next
                        ' raises it to 12, past 10; slots holding other packing numbers are left
                        ' alone.
                        For K = 1 To 10
                            OTEXPN = "PK" & Format(K, "00")
                            BB = "BQ" & Format(K, "00")
                            If IsDBNull(Rs3.Fields(OTEXPN)) = False And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                    Rs3.Fields(BB).Value = 0
                                    K = 11
                                End If
                            End If
                        Next K
                        Rs3.Update()
                        ' The item's unit is looked up in Rs6 and, when found, that CUNIT
                        ' overwrites Rs3's, which also replaces the PCE default set above.
                        ExpTableStru.MU = Rs3.Fields.Item("UNIT").Value

                        Rs6.Requery()
                        Rs6.Index = "UNIT"
                        Rs6.Seek(ExpTableStru.MU)
                        If Rs6.EOF = False Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If
                    Else
                        ' When no item is found and PiRec is larger than Rs3's record count, the
                        ' packing row is treated as bad: the message names row DD, order PINO and
                        ' both counts, CC becomes STOP and the loop exits at once. A smaller
                        ' missing number only zeroes PiRec, so the row is saved without order
                        ' details.
                        If PiRec > Rs3.RecordCount Then
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & _
                            ExpTableStru.PINO & "  總共只有  " & CStr(Rs3.RecordCount) & "  筆資料 !!!  此處確顯示 " & _
                            PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            CC = "STOP"
                            PiRec = 0
                            Exit While
                        Else
                            PiRec = 0
                        End If
                    End If

                    ' For a linked item, the numbers, brand, models, year, descriptions, unit,
                    ' factory and prices are copied from Rs3 onto the packing row, so the row
                    ' reflects the item as it is now.
                    If Trim(ExpTableStru.PINO) <> "" And PiRec <> 0 Then
                        Rs1.Fields.Item("CSREC").Value = Rs3.Fields.Item("CSREC").Value
                        Rs1.Fields.Item("NBR").Value = Rs3.Fields.Item("NBR").Value
                        Rs1.Fields.Item("OURNBR").Value = Rs3.Fields.Item("OURNBR").Value
                        Rs1.Fields.Item("PINBR").Value = Rs3.Fields.Item("PINBR").Value
                        Rs1.Fields.Item("FCTYNBR").Value = Rs3.Fields.Item("FCTYNBR").Value
                        Rs1.Fields.Item("CODENBR").Value = Rs3.Fields.Item("CODENBR").Value
                        Rs1.Fields.Item("CBCNBR").Value = Rs3.Fields.Item("CBCNBR").Value
                        Rs1.Fields.Item("BRAND").Value = Rs3.Fields.Item("BRAND").Value
                        Rs1.Fields.Item("MODELA").Value = Rs3.Fields.Item("MODELA").Value
                        Rs1.Fields.Item("MODELB").Value = Rs3.Fields.Item("MODELB").Value
                        Rs1.Fields.Item("CODEMDL").Value = Rs3.Fields.Item("CODEMDL").Value
                        Rs1.Fields.Item("YEA").Value = Rs3.Fields.Item("YEA").Value
                        Rs1.Fields.Item("DES1").Value = Rs3.Fields.Item("DES1").Value
                        Rs1.Fields.Item("DES2").Value = Rs3.Fields.Item("DES2").Value
                        Rs1.Fields.Item("DES3").Value = Rs3.Fields.Item("DES3").Value
                        Rs1.Fields.Item("DES4").Value = Rs3.Fields.Item("DES4").Value
                        Rs1.Fields.Item("DES5").Value = Rs3.Fields.Item("DES5").Value
                        Rs1.Fields.Item("DES6").Value = Rs3.Fields.Item("DES6").Value
                        Rs1.Fields.Item("DES7").Value = Rs3.Fields.Item("DES7").Value
                        Rs1.Fields.Item("DES8").Value = Rs3.Fields.Item("DES8").Value
                        Rs1.Fields.Item("DES9").Value = Rs3.Fields.Item("DES9").Value
                        Rs1.Fields.Item("DES10").Value = Rs3.Fields.Item("DES10").Value
                        Rs1.Fields.Item("DESP1").Value = Rs3.Fields.Item("DESP1").Value
                        Rs1.Fields.Item("DESP2").Value = Rs3.Fields.Item("DESP2").Value
                        Rs1.Fields.Item("DESP3").Value = Rs3.Fields.Item("DESP3").Value
                        Rs1.Fields.Item("DESP4").Value = Rs3.Fields.Item("DESP4").Value
                        Rs1.Fields.Item("DESP5").Value = Rs3.Fields.Item("DESP5").Value
                        Rs1.Fields.Item("DESP6").Value = Rs3.Fields.Item("DESP6").Value
                        Rs1.Fields.Item("DESP7").Value = Rs3.Fields.Item("DESP7").Value
                        Rs1.Fields.Item("DESP8").Value = Rs3.Fields.Item("DESP8").Value
                        Rs1.Fields.Item("DESP9").Value = Rs3.Fields.Item("DESP9").Value
                        Rs1.Fields.Item("DESP10").Value = Rs3.Fields.Item("DESP10").Value
                        Rs1.Fields.Item("DESC1").Value = Rs3.Fields.Item("DESC1").Value
                        Rs1.Fields.Item("DESC2").Value = Rs3.Fields.Item("DESC2").Value
                        Rs1.Fields.Item("DESC3").Value = Rs3.Fields.Item("DESC3").Value
                        Rs1.Fields.Item("DESC4").Value = Rs3.Fields.Item("DESC4").Value
                        Rs1.Fields.Item("DESC5").Value = Rs3.Fields.Item("DESC5").Value
                        Rs1.Fields.Item("DESC6").Value = Rs3.Fields.Item("DESC6").Value
                        Rs1.Fields.Item("DESC7").Value = Rs3.Fields.Item("DESC7").Value
                        Rs1.Fields.Item("DESC8").Value = Rs3.Fields.Item("DESC8").Value
                        Rs1.Fields.Item("DESC9").Value = Rs3.Fields.Item("DESC9").Value
                        Rs1.Fields.Item("DESC10").Value = Rs3.Fields.Item("DESC10").Value
                        Rs1.Fields.Item("DESE1").Value = Rs3.Fields.Item("DESE1").Value
                        Rs1.Fields.Item("DESE2").Value = Rs3.Fields.Item("DESE2").Value
                        Rs1.Fields.Item("DESE3").Value = Rs3.Fields.Item("DESE3").Value
                        Rs1.Fields.Item("DESE4").Value = Rs3.Fields.Item("DESE4").Value
                        Rs1.Fields.Item("DESE5").Value = Rs3.Fields.Item("DESE5").Value
                        Rs1.Fields.Item("DESE6").Value = Rs3.Fields.Item("DESE6").Value
                        Rs1.Fields.Item("DESE7").Value = Rs3.Fields.Item("DESE7").Value
                        Rs1.Fields.Item("DESE8").Value = Rs3.Fields.Item("DESE8").Value
                        Rs1.Fields.Item("DESE9").Value = Rs3.Fields.Item("DESE9").Value
                        Rs1.Fields.Item("DESE10").Value = Rs3.Fields.Item("DESE10").Value

                        Rs1.Fields.Item("UNIT").Value = Rs3.Fields.Item("UNIT").Value
                        Rs1.Fields.Item("CUNIT").Value = Rs3.Fields.Item("CUNIT").Value
                        Rs1.Fields.Item("FCTY").Value = Rs3.Fields.Item("FCTY").Value

                        Rs1.Fields.Item("FCTY").Value = Rs3.Fields.Item("FCTY").Value
                        Rs1.Fields.Item("QUP").Value = Rs3.Fields.Item("QUP").Value
                        Rs1.Fields.Item("UPCBC").Value = Rs3.Fields.Item("UPCBC").Value
                        Rs1.Fields.Item("UPINV").Value = Rs3.Fields.Item("UPINV").Value
                        ' HKS cases also carry SASONBR, SDES1, SDES2 and UPBRANCH. UPBRANCH first
                        ' takes QUP when it is null or zero, and a null SASONBR blanks the three
                        ' text fields instead of copying nulls.
                        If CaseType = "HKS" Then
                            If IsDBNull(Rs1.Fields("UPBRANCH")) Or Rs1.Fields("UPBRANCH").Value = 0 Then
                                Rs1.Fields.Item("UPBRANCH").Value = Rs3.Fields.Item("QUP").Value
                            End If
                            If IsDBNull(Rs3.Fields.Item("SASONBR")) Then
                                Rs1.Fields.Item("SASONBR").Value = ""
                                Rs1.Fields.Item("SDES1").Value = ""
                                Rs1.Fields.Item("SDES2").Value = ""
                            Else
                                Rs1.Fields.Item("SASONBR").Value = Rs3.Fields.Item("SASONBR").Value
                                Rs1.Fields.Item("SDES1").Value = Rs3.Fields.Item("SDES1").Value
                                Rs1.Fields.Item("SDES2").Value = Rs3.Fields.Item("SDES2").Value
                                Rs1.Fields.Item("UPBRANCH").Value = Rs3.Fields.Item("UPBRANCH").Value
                            End If
                        End If
                    End If
                    ' Update runs for every row that passed the filter above, including one whose
                    ' item was not found, so its recomputed totals are still saved.
                    Rs1.Update()
                End If
                Rs1.MoveNext()
                NowRec = NowRec + 1
            End While
            ' On STOP, the three recordsets and connections are closed and their open flags reset
            ' before CloseRsConn; the form then closes and EXPALL is shown. No totals or printing
            ' follow.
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
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else ''else - 1
                ' If pass one moved Rs3 to another order, Rs3 is reopened for ExpTableStru.OPINO,
                ' with NewPiDir set back to OldPiDir, before pass two.
                If ODBGN = "N" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    ODBGN = "Y"
                    ExpTableStru.PINO = Trim(ExpTableStru.OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If 'STOP 111*
                ' Pass two walks Rs1 again in PIODNB order. This pass also takes rows with a blank
                ' order number, so their weights and cartons count toward the totals even though
                ' they link to no item.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                NowRec = 1
                While Rs1.EOF = False
                    ProgressBar1.Value = (NowRec / Trec) * 100
                    LabelBar.Text = "步驟 (2) 資料庫共有 " & CStr(Trec) & " 筆資料, " & vbCrLf &
                            "做到 第 " & CStr(NowRec) & " 筆. 完成 " & CStr(ProgressBar1.Value) & "%"
                    ' Only rows with OTR1 set to * are skipped here. Every other row contributes
                    ' its Q as TEMPQ and adds any nonzero TNW, TGW and TMEA to the running totals.
                    If Rs1.Fields.Item("OTR1").Value <> "*" Then
                        If Rs1.Fields.Item("Q").Value <> 0 Then
                            TEMPQ = Rs1.Fields.Item("Q").Value
                        Else
                            TEMPQ = 0
                        End If
                        If Rs1.Fields.Item("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields.Item("TNW").Value
                        End If
                        If Rs1.Fields.Item("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields.Item("TGW").Value
                        End If
                        If Rs1.Fields.Item("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields.Item("TMEA").Value
                        End If
                        ' Counts cartons: a range adds PK2 - PK1 + 1 (PK1 = 5 and PK2 = 8 add 4),
                        ' a lone nonzero PK1 adds 1, and PK1 = 0 adds nothing.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields.Item("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields.Item("PK2").Value - Rs1.Fields.Item("PK1").Value + 1
                        Else
                            If Rs1.Fields.Item("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1
                            End If
                        End If

                        ExpTableStru.MU = Rs1.Fields.Item("UNIT").Value

                        ' Rs8 keeps one row per unit with its summed quantity. An unseen unit gets
                        ' a new row numbered RecordCount + 1 holding TEMPQ, and a known unit has
                        ' TEMPQ added to UNITQ, so two rows of 48 PCS leave UNITQ at 96.
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        Rs8.Seek(ExpTableStru.MU)
                        If Rs8.EOF = True Then
                            Rs8.AddNew()
                            Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                            Rs8.Fields("UNIT").Value = ExpTableStru.MU
                            Rs8.Fields("CUNIT").Value = Rs1.Fields.Item("CUNIT").Value
                            Rs8.Fields("UNITQ").Value = TEMPQ
                            Rs8.Update()
                        Else
                            Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ
                            Rs8.Update()
                        End If

                        ' The department is chosen by the same rule as in pass one, and a blank
                        ' OTR5 is again filled with DptChoose and saved.
                        If Trim(Rs1.Fields.Item("PIODNB").Value) <> "" Then
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                If IsDBNull(Rs1.Fields.Item("OTR5")) Or Trim(Rs1.Fields.Item("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields.Item("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields.Item("OTR5").Value)
                                End If
                            End If

                            ' OTR4 gives the shipment batch, or 0 when it is null or blank; the
                            ' batch is written only to new Rs4 lines, as BATCH.
                            If IsDBNull(Rs1.Fields.Item("OTR4")) Or Trim(Rs1.Fields.Item("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields.Item("OTR4").Value
                            End If
                            ExpTableStru.PINO = Trim(Rs1.Fields.Item("PIODNB").Value)
                            PiRec = Rs1.Fields.Item("RCN").Value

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
                            ' Pass two tracks the open order in ExpTableStru.OPINO rather than
                            ' OPINO2, and stores the current order there each time it reopens Rs3.
                            If Trim(ExpTableStru.PINO) <> Trim(ExpTableStru.OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR
                                ExpTableStru.OPINO = Trim(ExpTableStru.PINO)

                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                OpenRs3()
                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Rs3.EOF = False Then
                                ' The row's quantity is added to the item's PSHQTY, which pass one
                                ' zeroed, and PKNO, SRCN and PINO are stamped on the item; two
                                ' packing rows of 48 on one item leave PSHQTY at 96.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                Rs3.Fields("PKNO").Value = Trim(ExpTableStru.PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(ExpTableStru.PINO)
                                If Rs3.Fields.Item("UPBRANCH").Value = 0 Then
                                    Rs3.Fields.Item("UPBRANCH").Value = Rs3.Fields.Item("QUP").Value
                                End If
                                Rs3.Update()
                                ' Except for CMB, the quantity goes into a PK/BQ slot, whichever
                                ' comes first of a slot already holding this packing number or an
                                ' empty slot. A matching slot gets TEMPQ added, an empty slot
                                ' takes PKNO and TEMPQ, and either ends the search; if all ten
                                ' slots hold other numbers, nothing is stored.
                                If ExpTableStru.PIQT <> "CMB" Then
                                    For K = 1 To 10
                                        OTEXPN = "PK" & Format(K, "00")
                                        BB = "BQ" & Format(K, "00")
                                        If IsDBNull(Rs3.Fields(OTEXPN)) = False And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                K = 11
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            K = 11
                                        End If
                                    Next K
                                    ' TSHQTY is the sum of all ten BQ slots, so it totals the item
                                    ' across every packing number, not just this one.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value _
                                        + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value _
                                        + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value _
                                        + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                    Rs3.Update()
                                End If

                                ' Invoice lines in Rs4 are maintained only for the forms that
                                ' opened Rs4 at the start.
                                If ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" _
                                    Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" _
                                    Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                                    Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" _
                                    Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTPRT" _
                                    Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                                    Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" _
                                    Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" _
                                    Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
                                    Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" _
                                    Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                    If Trec > 0 Then
                                        AA = Rs1.Fields.Item("ITMREC").Value
                                        ' VOTP1 records the Rs4 outcome: Y when a line keyed by
                                        ' order and item number (index PINOSRCN) exists and has
                                        ' TEMPQ added, N when no such line exists and one must be
                                        ' added, and X when RCN is zero and Rs4 is left alone.
                                        If Rs1.Fields.Item("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            Rs4.Index = "PINOSRCN"
                                            ' The PINOSRCN index is searched with a two-part key,
                                            ' so the order number and PiRec must both match.
                                            Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), PiRec})
                                            If Rs4.EOF = False Then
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
                                    ' A new Rs4 line is first filled with an empty string for
                                    ' every adVarWChar field and 0 for any other type, numbered
                                    ' RecordCount + 1 and saved. The item's data is then copied
                                    ' from Rs3 and the line is saved again.
                                    If VOTP1 = "N" Then
                                        Rs4.AddNew()
                                        For KK As Integer = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields(KK).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(KK).Value = ""
                                            Else
                                                Rs4.Fields(KK).Value = 0
                                            End If
                                        Next KK
                                        Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                        Rs4.Update()
                                        Rs4.Fields("CSREC").Value = Rs3.Fields.Item("CSREC").Value
                                        Rs4.Fields("NBR").Value = Rs3.Fields.Item("NBR").Value
                                        Rs4.Fields("OURNBR").Value = Rs3.Fields.Item("OURNBR").Value
                                        Rs4.Fields("PINBR").Value = Rs3.Fields.Item("PINBR").Value
                                        Rs4.Fields("FCTYNBR").Value = Rs3.Fields.Item("FCTYNBR").Value
                                        Rs4.Fields("CODENBR").Value = Rs3.Fields.Item("CODENBR").Value
                                        Rs4.Fields("CBCNBR").Value = Rs3.Fields.Item("CBCNBR").Value
                                        Rs4.Fields("BRAND").Value = Rs3.Fields.Item("BRAND").Value
                                        Rs4.Fields("MODELA").Value = Rs3.Fields.Item("MODELA").Value
                                        Rs4.Fields("MODELB").Value = Rs3.Fields.Item("MODELB").Value
                                        Rs4.Fields("YEA").Value = Rs3.Fields.Item("YEA").Value
                                        Rs4.Fields("DES1").Value = Rs3.Fields.Item("DES1").Value
                                        Rs4.Fields("DES2").Value = Rs3.Fields.Item("DES2").Value
                                        Rs4.Fields("DES3").Value = Rs3.Fields.Item("DES3").Value
                                        Rs4.Fields("DES4").Value = Rs3.Fields.Item("DES4").Value
                                        Rs4.Fields("DES5").Value = Rs3.Fields.Item("DES5").Value
                                        Rs4.Fields("DES6").Value = Rs3.Fields.Item("DES6").Value
                                        Rs4.Fields("DES7").Value = Rs3.Fields.Item("DES7").Value
                                        Rs4.Fields("DES8").Value = Rs3.Fields.Item("DES8").Value
                                        Rs4.Fields("DES9").Value = Rs3.Fields.Item("DES9").Value
                                        Rs4.Fields("DES10").Value = Rs3.Fields.Item("DES10").Value
                                        Rs4.Fields("DESP1").Value = Rs3.Fields.Item("DESP1").Value
                                        Rs4.Fields("DESP2").Value = Rs3.Fields.Item("DESP2").Value
                                        Rs4.Fields("DESP3").Value = Rs3.Fields.Item("DESP3").Value
                                        Rs4.Fields("DESP4").Value = Rs3.Fields.Item("DESP4").Value
                                        Rs4.Fields("DESP5").Value = Rs3.Fields.Item("DESP5").Value
                                        Rs4.Fields("DESP6").Value = Rs3.Fields.Item("DESP6").Value
                                        Rs4.Fields("DESP7").Value = Rs3.Fields.Item("DESP7").Value
                                        Rs4.Fields("DESP8").Value = Rs3.Fields.Item("DESP8").Value
                                        Rs4.Fields("DESP9").Value = Rs3.Fields.Item("DESP9").Value
                                        Rs4.Fields("DESP10").Value = Rs3.Fields.Item("DESP10").Value
                                        Rs4.Fields("DESC1").Value = Rs3.Fields.Item("DESC1").Value
                                        Rs4.Fields("DESC2").Value = Rs3.Fields.Item("DESC2").Value
                                        Rs4.Fields("DESC3").Value = Rs3.Fields.Item("DESC3").Value
                                        Rs4.Fields("DESC4").Value = Rs3.Fields.Item("DESC4").Value
                                        Rs4.Fields("DESC5").Value = Rs3.Fields.Item("DESC5").Value
                                        Rs4.Fields("DESC6").Value = Rs3.Fields.Item("DESC6").Value
                                        Rs4.Fields("DESC7").Value = Rs3.Fields.Item("DESC7").Value
                                        Rs4.Fields("DESC8").Value = Rs3.Fields.Item("DESC8").Value
                                        Rs4.Fields("DESC9").Value = Rs3.Fields.Item("DESC9").Value
                                        Rs4.Fields("DESC10").Value = Rs3.Fields.Item("DESC10").Value
                                        Rs4.Fields("DESE1").Value = Rs3.Fields.Item("DESE1").Value
                                        Rs4.Fields("DESE2").Value = Rs3.Fields.Item("DESE2").Value
                                        Rs4.Fields("DESE3").Value = Rs3.Fields.Item("DESE3").Value
                                        Rs4.Fields("DESE4").Value = Rs3.Fields.Item("DESE4").Value
                                        Rs4.Fields("DESE5").Value = Rs3.Fields.Item("DESE5").Value
                                        Rs4.Fields("DESE6").Value = Rs3.Fields.Item("DESE6").Value
                                        Rs4.Fields("DESE7").Value = Rs3.Fields.Item("DESE7").Value
                                        Rs4.Fields("DESE8").Value = Rs3.Fields.Item("DESE8").Value
                                        Rs4.Fields("DESE9").Value = Rs3.Fields.Item("DESE9").Value
                                        Rs4.Fields("DESE10").Value = Rs3.Fields.Item("DESE10").Value
                                        Rs4.Fields("UNIT").Value = Rs3.Fields.Item("UNIT").Value
                                        Rs4.Fields("CUNIT").Value = Rs3.Fields.Item("CUNIT").Value
                                        Rs4.Fields("FCTY").Value = Rs3.Fields.Item("FCTY").Value
                                        Rs4.Fields("BRCN").Value = Rs3.Fields.Item("BRCN").Value
                                        Rs4.Fields("BTL1").Value = Rs3.Fields.Item("BTL1").Value
                                        Rs4.Fields("BTL2").Value = Rs3.Fields.Item("BTL2").Value
                                        Rs4.Fields("ORCN").Value = Rs3.Fields.Item("ORCN").Value
                                        Rs4.Fields("OTL1").Value = Rs3.Fields.Item("OTL1").Value
                                        Rs4.Fields("OTL2").Value = Rs3.Fields.Item("OTL2").Value
                                        ' RT cases take the customs code from the packing row's
                                        ' HSCODE and also copy NCMNBR; other cases take CCDE from
                                        ' the item.
                                        If CaseType = "RT" Then
                                            Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                            Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                        Else
                                            Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                        End If
                                        Rs4.Fields("FBND").Value = Rs3.Fields.Item("FBND").Value
                                        Rs4.Fields("HSCODE").Value = Rs3.Fields.Item("HSCODE").Value
                                        Rs4.Fields("SRCN").Value = Rs3.Fields.Item("SRCN").Value
                                        Rs4.Fields("QTY").Value = Rs3.Fields.Item("QTY").Value
                                        Rs4.Fields("ODRQ").Value = Rs3.Fields.Item("ODRQ").Value
                                        Rs4.Fields("STK").Value = Rs3.Fields.Item("STK").Value
                                        Rs4.Fields("PSTKQ").Value = Rs3.Fields.Item("PSTKQ").Value
                                        Rs4.Fields("QNTY").Value = Rs3.Fields.Item("QNTY").Value
                                        Rs4.Fields("PACK").Value = Rs3.Fields.Item("PACK").Value
                                        Rs4.Fields("NW").Value = Rs3.Fields.Item("NW").Value
                                        Rs4.Fields("GW").Value = Rs3.Fields.Item("GW").Value
                                        Rs4.Fields("USD").Value = Rs3.Fields.Item("USD").Value
                                        Rs4.Fields("OUP").Value = Rs3.Fields.Item("OUP").Value
                                        Rs4.Fields("QUP").Value = Rs3.Fields.Item("QUP").Value
                                        Rs4.Fields("UP").Value = Rs3.Fields.Item("UP").Value
                                        Rs4.Fields("UPCBC").Value = Rs3.Fields.Item("UPCBC").Value
                                        Rs4.Fields("UPINV").Value = Rs3.Fields.Item("UPINV").Value
                                        Rs4.Fields("UPOTR").Value = Rs3.Fields.Item("UPOTR").Value
                                        Rs4.Fields("UPUDR").Value = Rs3.Fields.Item("UPUDR").Value
                                        Rs4.Fields("CST").Value = Rs3.Fields.Item("CST").Value
                                        Rs4.Fields("PICST").Value = Rs3.Fields.Item("PICST").Value
                                        Rs4.Fields("STKCST").Value = Rs3.Fields.Item("STKCST").Value
                                        Rs4.Fields("FCTY").Value = Rs3.Fields.Item("FCTY").Value
                                        Rs4.Fields("TSHQTY").Value = Rs3.Fields.Item("TSHQTY").Value
                                        ' A new line starts with this row's TEMPQ as PSHQTY, and
                                        ' later rows for the same order and item add to it through
                                        ' the seek above. OTR5 on the line gets the department
                                        ' chosen for this row.
                                        Rs4.Fields("PSHQTY").Value = TEMPQ
                                        Rs4.Fields("TARQTY").Value = Rs3.Fields.Item("TARQTY").Value
                                        Rs4.Fields("PARQTY").Value = Rs3.Fields.Item("PARQTY").Value
                                        Rs4.Fields("BATCH").Value = SHPBTH
                                        Rs4.Fields("PKNO").Value = Rs3.Fields.Item("PKNO").Value
                                        Rs4.Fields("PINO").Value = ExpTableStru.PINO
                                        Rs4.Fields("STKMK").Value = Rs3.Fields.Item("STKMK").Value
                                        Rs4.Fields("TRMK").Value = Rs3.Fields.Item("TRMK").Value
                                        Rs4.Fields("PKMK").Value = Rs3.Fields.Item("PKMK").Value
                                        Rs4.Fields("INSTK").Value = Rs3.Fields.Item("INSTK").Value
                                        Rs4.Fields("OTRA").Value = Rs3.Fields.Item("OTRA").Value
                                        Rs4.Fields("OTRB").Value = Rs3.Fields.Item("OTRB").Value
                                        Rs4.Fields("OTRC").Value = Rs3.Fields.Item("OTRC").Value
                                        Rs4.Fields("OTR5").Value = DEPTCODE
                                        Rs4.Fields("SASONBR").Value = Rs3.Fields.Item("SASONBR").Value
                                        Rs4.Fields("SDES1").Value = Rs3.Fields.Item("SDES1").Value
                                        Rs4.Fields("SDES2").Value = Rs3.Fields.Item("SDES2").Value
                                        Rs4.Fields("UPBRANCH").Value = Rs3.Fields.Item("UPBRANCH").Value
                                        Rs4.Update()
                                    End If
                                End If
                            Else
                                ' Clearing PINO and PiRec here, whether the item is missing or the
                                ' order number is blank, keeps the copy block below from reading
                                ' Rs3.
                                ExpTableStru.PINO = ""
                                PiRec = 0
                            End If
                        Else
                            ExpTableStru.PINO = ""
                            PiRec = 0
                        End If

                        Me.Text = " *********  系統開啟檔案 [4] ************"

                        ' Same item-to-packing copy as in pass one, except that UPBRANCH is filled
                        ' from QUP only when it is null, and the HKS fields are not touched.
                        If (Trim(ExpTableStru.PINO) <> "" And PiRec <> 0) Then
                            Rs1.Fields.Item("CSREC").Value = Rs3.Fields.Item("CSREC").Value
                            Rs1.Fields.Item("NBR").Value = Rs3.Fields.Item("NBR").Value
                            Rs1.Fields.Item("OURNBR").Value = Rs3.Fields.Item("OURNBR").Value
                            Rs1.Fields.Item("PINBR").Value = Rs3.Fields.Item("PINBR").Value
                            Rs1.Fields.Item("FCTYNBR").Value = Rs3.Fields.Item("FCTYNBR").Value
                            Rs1.Fields.Item("CODENBR").Value = Rs3.Fields.Item("CODENBR").Value
                            Rs1.Fields.Item("CBCNBR").Value = Rs3.Fields.Item("CBCNBR").Value
                            Rs1.Fields.Item("BRAND").Value = Rs3.Fields.Item("BRAND").Value
                            Rs1.Fields.Item("MODELA").Value = Rs3.Fields.Item("MODELA").Value
                            Rs1.Fields.Item("MODELB").Value = Rs3.Fields.Item("MODELB").Value
                            Rs1.Fields.Item("CODEMDL").Value = Rs3.Fields.Item("CODEMDL").Value
                            Rs1.Fields.Item("YEA").Value = Rs3.Fields.Item("YEA").Value
                            Rs1.Fields.Item("DES1").Value = Rs3.Fields.Item("DES1").Value
                            Rs1.Fields.Item("DES2").Value = Rs3.Fields.Item("DES2").Value
                            Rs1.Fields.Item("DES3").Value = Rs3.Fields.Item("DES3").Value
                            Rs1.Fields.Item("DES4").Value = Rs3.Fields.Item("DES4").Value
                            Rs1.Fields.Item("DES5").Value = Rs3.Fields.Item("DES5").Value
                            Rs1.Fields.Item("DES6").Value = Rs3.Fields.Item("DES6").Value
                            Rs1.Fields.Item("DES7").Value = Rs3.Fields.Item("DES7").Value
                            Rs1.Fields.Item("DES8").Value = Rs3.Fields.Item("DES8").Value
                            Rs1.Fields.Item("DES9").Value = Rs3.Fields.Item("DES9").Value
                            Rs1.Fields.Item("DES10").Value = Rs3.Fields.Item("DES10").Value
                            Rs1.Fields.Item("DESP1").Value = Rs3.Fields.Item("DESP1").Value
                            Rs1.Fields.Item("DESP2").Value = Rs3.Fields.Item("DESP2").Value
                            Rs1.Fields.Item("DESP3").Value = Rs3.Fields.Item("DESP3").Value
                            Rs1.Fields.Item("DESP4").Value = Rs3.Fields.Item("DESP4").Value
                            Rs1.Fields.Item("DESP5").Value = Rs3.Fields.Item("DESP5").Value
                            Rs1.Fields.Item("DESP6").Value = Rs3.Fields.Item("DESP6").Value
                            Rs1.Fields.Item("DESP7").Value = Rs3.Fields.Item("DESP7").Value
                            Rs1.Fields.Item("DESP8").Value = Rs3.Fields.Item("DESP8").Value
                            Rs1.Fields.Item("DESP9").Value = Rs3.Fields.Item("DESP9").Value
                            Rs1.Fields.Item("DESP10").Value = Rs3.Fields.Item("DESP10").Value
                            Rs1.Fields.Item("DESC1").Value = Rs3.Fields.Item("DESC1").Value
                            Rs1.Fields.Item("DESC2").Value = Rs3.Fields.Item("DESC2").Value
                            Rs1.Fields.Item("DESC3").Value = Rs3.Fields.Item("DESC3").Value
                            Rs1.Fields.Item("DESC4").Value = Rs3.Fields.Item("DESC4").Value
                            Rs1.Fields.Item("DESC5").Value = Rs3.Fields.Item("DESC5").Value
                            Rs1.Fields.Item("DESC6").Value = Rs3.Fields.Item("DESC6").Value
                            Rs1.Fields.Item("DESC7").Value = Rs3.Fields.Item("DESC7").Value
                            Rs1.Fields.Item("DESC8").Value = Rs3.Fields.Item("DESC8").Value
                            Rs1.Fields.Item("DESC9").Value = Rs3.Fields.Item("DESC9").Value
                            Rs1.Fields.Item("DESC10").Value = Rs3.Fields.Item("DESC10").Value
                            Rs1.Fields.Item("DESE1").Value = Rs3.Fields.Item("DESE1").Value
                            Rs1.Fields.Item("DESE2").Value = Rs3.Fields.Item("DESE2").Value
                            Rs1.Fields.Item("DESE3").Value = Rs3.Fields.Item("DESE3").Value
                            Rs1.Fields.Item("DESE4").Value = Rs3.Fields.Item("DESE4").Value
                            Rs1.Fields.Item("DESE5").Value = Rs3.Fields.Item("DESE5").Value
                            Rs1.Fields.Item("DESE6").Value = Rs3.Fields.Item("DESE6").Value
                            Rs1.Fields.Item("DESE7").Value = Rs3.Fields.Item("DESE7").Value
                            Rs1.Fields.Item("DESE8").Value = Rs3.Fields.Item("DESE8").Value
                            Rs1.Fields.Item("DESE9").Value = Rs3.Fields.Item("DESE9").Value
                            Rs1.Fields.Item("DESE10").Value = Rs3.Fields.Item("DESE10").Value
                            Rs1.Fields.Item("UNIT").Value = Rs3.Fields.Item("UNIT").Value
                            Rs1.Fields.Item("CUNIT").Value = Rs3.Fields.Item("CUNIT").Value
                            Rs1.Fields.Item("FCTY").Value = Rs3.Fields.Item("FCTY").Value
                            Rs1.Fields.Item("QUP").Value = Rs3.Fields.Item("QUP").Value
                            Rs1.Fields.Item("UPCBC").Value = Rs3.Fields.Item("UPCBC").Value
                            Rs1.Fields.Item("UPINV").Value = Rs3.Fields.Item("UPINV").Value
                            If IsDBNull(Rs1.Fields("UPBRANCH")) Then
                                Rs1.Fields.Item("UPBRANCH").Value = Rs3.Fields.Item("QUP").Value
                            End If
                        End If
                        ' Update and MoveNext run for every row, linked or not, so NowRec keeps
                        ' pace with the cursor for the progress bar.
                        Rs1.Update()
                        Rs1.MoveNext()
                        NowRec = NowRec + 1
                    Else
                        Rs1.MoveNext()
                        NowRec = NowRec + 1
                    End If
                End While

                ' After pass two, PINO is set back to PPINO, and the working directories are
                ' rebuilt under DistDir as OPERATE\, SHIPPING\, OPERATE\PI-FILE\ and
                ' SHIPPING\PKG-FILE\.
                ExpTableStru.PINO = Trim(PPINO)
                OperDir = DistDir + "OPERATE\"
                ExpTableStru.PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir & "SHIPPING\PKG-FILE\"

                If ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" _
                            Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" _
                            Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                            Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" _
                            Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTPRT" _
                            Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                            Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" _
                            Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" _
                            Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
                            Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" _
                            Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    ' Sums, over every Rs4 line, QUP, UPINV, UPCBC and UPUDR each times PSHQTY
                    ' into TAMT, TAMTINV, TAMTCBC and TAMTUDR.
                    PSETRTN = ""
                    TAMT = 0
                    TAMTINV = 0
                    TAMTCBC = 0
                    TAMTUDR = 0
                    Rs4.MoveFirst()
                    While Rs4.EOF = False
                        ' MDCI sets how many price decimals are kept before multiplying: 4, 3 and
                        ' 1 keep that many, and any other value keeps 2. The price is rounded by
                        ' formatting it and reading it back with CDbl, so QUP 1.23456 with MDCI 3
                        ' becomes 1.235, and 100 shipped adds 123.5 to TAMT.
                        If ExpTableStru.MDCI = "4" Then
                            TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                        ElseIf ExpTableStru.MDCI = "3" Then
                            TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                        ElseIf ExpTableStru.MDCI = "1" Then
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
                        Rs4.MoveNext()
                    End While
                    ' A second scan sets PSETRTN to Y at the first line whose UPINV or UPCBC
                    ' differs from QUP; MoveLast followed by MoveNext puts the cursor past the
                    ' end, so the While stops.
                    Rs4.MoveFirst()
                    While Rs4.EOF = False
                        If (Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value) Or (Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value) Then
                            PSETRTN = "Y"
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveNext()
                        End If
                    End While
                    ' The prompt says that a declared or negotiation price on this invoice differs
                    ' from the quote; Yes continues to printing and No stops.
                    If PSETRTN = "Y" Then
                        MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣 " & _
                                        " [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", vbYesNo)
                        If MsgResponse = vbYes Then
                            ' PIPFT and PRCADJ end here without calling PkInvPrtKind, and every
                            ' other form is printed through it. The same rule repeats below for
                            ' the case with no price difference and for forms without Rs4.
                            If ExpTableStru.PRTFORM = "PIPFT" Then
                            ElseIf ExpTableStru.PRTFORM = "PRCADJ" Then
                            Else
                                PkInvPrtKind()
                            End If
                        Else
                            ' Answering No closes the connections and the form. For CMB it returns
                            ' without showing EXPALL; otherwise Cmd0Trn is set to 2 and EXPALL is
                            ' shown.
                            Call CloseRsConn()
                            Me.Close()
                            If ExpTableStru.PIQT = "CMB" Then
                            Else
                                ExpTableStru.Cmd0Trn = "2"
                                Me.Close()
                                EXPALL.Show()
                            End If
                            Exit Sub
                        End If
                    Else
                        If ExpTableStru.PRTFORM = "PIPFT" Then
                        ElseIf ExpTableStru.PRTFORM = "PRCADJ" Then
                        Else
                            PkInvPrtKind()
                        End If
                    End If
                Else
                    PSETRTN = ""
                    If ExpTableStru.PRTFORM = "PIPFT" Then
                    ElseIf ExpTableStru.PRTFORM = "PRCADJ" Then
                    Else
                        PkInvPrtKind()
                    End If
                End If
            End If ''else - 1
        Else
            ' A Trec of zero or less means there are no packing rows: the message says the batch
            ' shipped nothing, and the form closes the same way as after a No answer above.
            MsgBox("此批沒有出任何貨 !!!!")
            Call CloseRsConn()
            Me.Close()
            If ExpTableStru.PIQT = "CMB" Then
            Else
                ExpTableStru.Cmd0Trn = "2"
                Me.Close()
                EXPALL.Show()
            End If
            Exit Sub
        End If
    End Sub


End Class
