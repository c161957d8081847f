' Recomputes the packed quantity, weight and measure of each item row in Rs1, then posts the
' results into the packing rows in Rs3, a per-unit tally in Rs8 and, for the listed print forms,
' the invoice rows in Rs4. Rs1 is walked twice in PIODNB order. The first pass rebuilds each row's
' totals, clears the current PKNO's share in its Rs3 row and copies descriptive fields back. The
' second pass sums shipment totals and adds quantities into Rs3 and Rs4. Rs3 is reopened whenever
' the order number or department directory changes, and the routine ends with an amount and price
' check before PkInvPrtKind.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits Form

    ''' <summary>
    ''' Expects Rs1 and Rs2 to be open and shared values such as PKNO, PKTRN, PRTFORM, CaseType,
    ''' GoVer and PIQT to be set beforehand. It opens Rs6, Rs8 and Rs3 itself, and opens Rs4 only
    ''' for the print forms in the list below.
    ''' </summary>
    Public Sub PkInvChkAll()
        ' Resets the eighteen controls named Text40 through Text417 to "0"; each name must exist
        ' on the form for the lookup to return a control.
        For i As Integer = 0 To 17
            Me.Controls("Text4" & CStr(i)).Text = "0"
        Next
        ' Rs6 is only read, in the first pass, to look up CUNIT by UNIT. Rs8 is only written, in
        ' the second pass, to tally quantity per unit.
        Call OpenRs6()
        Call OpenRs8()
        CC = "" '用來判斷如果範圍內所選訂單有問題時，中止
        Call OpenRs3()
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Only these print forms use Rs4. The same list is repeated where the second pass posts to
        ' Rs4 and before the final amount check, so a form added here must be added in both of
        ' those places as well.
        If PRTFORM = "PIPFT" OrElse PRTFORM = "PRCADJ" OrElse PRTFORM = "INPRNT" OrElse PRTFORM = "NCMINV" OrElse PRTFORM = "INMAIL" OrElse PRTFORM = "INEXCEL" OrElse PRTFORM = "PIPRT" OrElse PRTFORM = "PIMAIL" OrElse PRTFORM = "PIEXCEL" OrElse PRTFORM = "QTPRT" OrElse PRTFORM = "QTMAIL" OrElse PRTFORM = "QTEXCEL" OrElse PRTFORM = "PRCPRT" OrElse PRTFORM = "PRCMAIL" OrElse PRTFORM = "PRCEXCEL" OrElse PRTFORM = "PIFBND" OrElse PRTFORM = "HKSINV" OrElse PRTFORM = "SKINVSP" OrElse PRTFORM = "NTURMK" OrElse PRTFORM = "RTMEXICO" OrElse PRTFORM = "NCMPI" OrElse PRTFORM = "MEXICOPI" Then
            MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            Call OpenRs4()
        End If
        ' Shipment totals for net weight, gross weight, measure and package count start at zero
        ' and are added to only in the second pass.
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
        ' ODBGN "Y" means Rs3 is still the file opened at the start. The first pass sets it to "N"
        ' when it reopens Rs3 for another order, and the block after the pass uses that flag to
        ' reopen Rs3 for OPINO before the second pass.
        ODBGN = "Y"
        ' With no rows in Rs1, both passes are skipped and control goes straight to the "nothing
        ' shipped in this batch" message at the bottom.
        If Rs1.RecordCount > 0 Then
            ' Walking the rows in PIODNB index order keeps rows of one order together, so Rs3 is
            ' reopened once per change of order or directory rather than once per row.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD keeps this row's ITMREC so that the error message further down can name the
                ' row.
                DD = Rs1.Fields("ITMREC").Value
                ' Rows with a blank order number or with OTR1 set to "*" are skipped in this pass.
                ' Rows where both Q and PK1 are zero are skipped as well, but the cursor still
                ' moves past them.
                If (Trim(Rs1.Fields("PIODNB").Value) <> "") And Rs1.Fields("OTR1").Value <> "*" Then
                    If (Rs1.Fields("Q").Value <> 0) Or (Rs1.Fields("PK1").Value <> 0) Then
                        ' Under GoVer "SIN" the department is forced to "0", which falls through
                        ' to DistDir below, and OTR5 is never read. A blank OTR5 takes DptChoose
                        ' and is saved back to the row, so the second pass reads the same
                        ' department.
                        If GoVer = "SIN" Then DEPTCODE = "0" : GoTo 7
                        If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose : Rs1.Fields("OTR5").Value = DEPTCODE : Rs1.Update() : GoTo 7
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
7:                      If Not IsDBNull(Rs1.Fields("PK2")) And Rs1.Fields("PK2").Value > 0 Then
                            ' For a carton range PK1 to PK2, each total is the per-carton value
                            ' times the carton count. For example, PK1 3, PK2 7, SQ 12 and NW
                            ' 1.234 give 5 cartons, Q 60 and TNW 6.17. S2 is marked "-" for a
                            ' range.
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                            Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                            ' When FRTCAC is "2", the measure is kept to 4 decimals, so MEA
                            ' 0.08316 becomes 0.0832 and TMEA for 5 cartons is 0.416. Otherwise it
                            ' is kept to 2 decimals, giving 0.08 and 0.4.
                            If FRTCAC = "2" Then
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                            Else
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                            End If
                            Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
                            ' Without a range, the per-carton values are the totals. CTN1 is 1
                            ' when PK1 is a positive carton number and 0 when there is no carton
                            ' at all.
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                            Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                            Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                            If Not IsDBNull(Rs1.Fields("PK1")) And Rs1.Fields("PK1").Value > 0 Then
                                Rs1.Fields("CTN1").Value = 1
                            Else
                                Rs1.Fields("CTN1").Value = 0
                            End If
                        End If
                        ' THISPKNO and OTR4 take the current PKNO and PKTRN only when THISPKNO is
                        ' null or blank, so a row already tied to a packing number keeps it. The
                        ' second pass reads OTR4 back as the batch number.
                        If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                            Rs1.Fields("THISPKNO").Value = PKNO : Rs1.Fields("OTR4").Value = PKTRN
                        Else
                            If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                Rs1.Fields("THISPKNO").Value = PKNO : Rs1.Fields("OTR4").Value = PKTRN
                            End If
                        End If
                        Rs1.Update()
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value
                        ' Department codes "1" through "10" select DistDir1 through DistDir10. Any
                        ' other code, including the "0" forced under SIN, uses DistDir.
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

                        '判斷訂單號是否有改變，要新增資料時，判斷要新增到哪個資料庫去，新增不同的值。
                        If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(PINO)
                            ODBGN = "N"
                            ' Conn3 is closed only when GoVer is neither LOCAL nor AZURE. RsOp3
                            ' "N" marks Rs3 as closed before OpenRs3 runs again.
                            Rs3.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                            RsOp3 = "N"
                            Call OpenRs3()
                        End If
                        '開啟裝箱單相關檔案，新增所選定之品項到這所相對應的裝箱單檔案去。
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        ' The packing row is found by its ITMREC, which must equal the item row's
                        ' RCN.
                        Rs3.Requery()
                        Rs3.Index = "ITMREC"
                        Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            ' Every null field in the packing row is replaced before any
                            ' arithmetic: fields of ADO type 202 get an empty string, all others
                            ' get 0, and the row is saved after each replacement. The later
                            ' additions such as PSHQTY plus TEMPQ rely on these fields no longer
                            ' being null.
                            For a As Integer = 0 To Rs3.Fields.Count - 1
                                If IsDBNull(Rs3.Fields(a).Value) Then
                                    If Rs3.Fields(a).Type = 202 Then
                                        Rs3.Fields(a).Value = ""
                                    Else
                                        Rs3.Fields(a).Value = 0
                                    End If
                                    Rs3.Update()
                                End If
                            Next
                            SPCMFA = Trim(Rs3.Fields("FCTY").Value)
                            ' PSHQTY, PKNO and the BQ slot that belongs to the current PKNO are
                            ' cleared here, and the second pass rebuilds them from TEMPQ. This
                            ' keeps the current packing list's quantity from being added on top of
                            ' an earlier run's quantity.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            ' A blank UNIT defaults to PCS with CUNIT PCE. CUNIT is then
                            ' overwritten from Rs6 when the unit is found there.
                            If Trim(Rs3.Fields("UNIT").Value) = "" Then
                                Rs3.Fields("UNIT").Value = "PCS"
                                Rs3.Fields("CUNIT").Value = "PCE"
                            End If
                            ' A zero UPBRANCH takes the QUP price.
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            ' For CaseType RT, a blank CBCNBR is filled from NBR and a blank
                            ' CODENBR from PINBR.
                            If CaseType = "RT" Then
                                If Trim(Rs3.Fields("CBCNBR").Value) = "" Then
                                    Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                                End If
                                If Trim(Rs3.Fields("CODENBR").Value) = "" Then
                                    Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                                End If
                            End If
                            Rs3.Update()
                            '裝箱單找所選定的PKNO
                            For i As Integer = 1 To 15
                                OTEXPN = "PK" & Format(i, "00") : BB = "BQ" & Format(i, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        Rs3.Fields(BB).Value = 0 : i = 16
                                    End If
                                End If
                            Next
                            ' FCTY is written back trimmed, from the value read after the null
                            ' fill.
                            Rs3.Fields("FCTY").Value = Trim(SPCMFA)
                            Rs3.Update()
                            ' Looks up CUNIT by UNIT in Rs6. If the unit is not found there, the
                            ' CUNIT already on the packing row is kept.
                            MU = Rs3.Fields("UNIT").Value : Rs6.Requery() : Rs6.Index = "UNIT" : Rs6.Seek(MU, SeekEnum.adSeekFirstEQ)
                            If Not Rs6.EOF Then
                                Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value : Rs3.Update()
                            End If
                        Else    ' 停止
                            ' No packing row was found. When RCN is larger than the number of rows
                            ' in Rs3, the user is told to delete and re-insert that line, and the
                            ' whole run stops. Otherwise PiRec becomes 0 and the copy-back below
                            ' is skipped for this row.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                CC = "STOP" : PiRec = 0 : GoTo 1
                            Else
                                PiRec = 0
                            End If
                        End If
                        ' Copies the packing row's numbers, descriptions, unit and factory fields
                        ' back onto the item row, so that both rows agree before the second pass.
                        If Trim(PINO) <> "" And PiRec <> 0 Then   '選單挑選的所有品項，已自動新增一筆CS資料到PACKING檔內，現依順序將每筆PACKING資料值付予品項資料檔相對應欄位。
                            Rs1.Fields("CSREC").Value = Rs3.Fields("CSREC").Value : Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value : Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value : Rs1.Fields("PINBR").Value = Rs3.Fields("PINBR").Value : Rs1.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value : Rs1.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value : Rs1.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value : Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value : Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value : Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value : Rs1.Fields("CODEMDL").Value = Rs3.Fields("CODEMDL").Value : Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value : Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value : Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value : Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value : Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value : Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value : Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value : Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value : Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value : Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value : Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value : Rs1.Fields("DESP1").Value = Rs3.Fields("DESP1").Value : Rs1.Fields("DESP2").Value = Rs3.Fields("DESP2").Value : Rs1.Fields("DESP3").Value = Rs3.Fields("DESP3").Value : Rs1.Fields("DESP4").Value = Rs3.Fields("DESP4").Value : Rs1.Fields("DESP5").Value = Rs3.Fields("DESP5").Value : Rs1.Fields("DESP6").Value = Rs3.Fields("DESP6").Value : Rs1.Fields("DESP7").Value = Rs3.Fields("DESP7").Value : Rs1.Fields("DESP8").Value = Rs3.Fields("DESP8").Value : Rs1.Fields("DESP9").Value = Rs3.Fields("DESP9").Value : Rs1.Fields("DESP10").Value = Rs3.Fields("DESP10").Value : Rs1.Fields("DESC1").Value = Rs3.Fields("DESC1").Value : Rs1.Fields("DESC2").Value = Rs3.Fields("DESC2").Value : Rs1.Fields("DESC3").Value = Rs3.Fields("DESC3").Value : Rs1.Fields("DESC4").Value = Rs3.Fields("DESC4").Value : Rs1.Fields("DESC5").Value = Rs3.Fields("DESC5").Value : Rs1.Fields("DESC6").Value = Rs3.Fields("DESC6").Value : Rs1.Fields("DESC7").Value = Rs3.Fields("DESC7").Value : Rs1.Fields("DESC8").Value = Rs3.Fields("DESC8").Value : Rs1.Fields("DESC9").Value = Rs3.Fields("DESC9").Value : Rs1.Fields("DESC10").Value = Rs3.Fields("DESC10").Value : Rs1.Fields("DESE1").Value = Rs3.Fields("DESE1").Value : Rs1.Fields("DESE2").Value = Rs3.Fields("DESE2").Value : Rs1.Fields("DESE3").Value = Rs3.Fields("DESE3").Value : Rs1.Fields("DESE4").Value = Rs3.Fields("DESE4").Value : Rs1.Fields("DESE5").Value = Rs3.Fields("DESE5").Value : Rs1.Fields("DESE6").Value = Rs3.Fields("DESE6").Value : Rs1.Fields("DESE7").Value = Rs3.Fields("DESE7").Value : Rs1.Fields("DESE8").Value = Rs3.Fields("DESE8").Value : Rs1.Fields("DESE9").Value = Rs3.Fields("DESE9").Value : Rs1.Fields("DESE10").Value = Rs3.Fields("DESE10").Value : Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value : Rs1.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value : Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value : Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                            Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value : Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value : Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                            ' For CaseType SKSPECIAL, UPBRANCH takes QUP. When SASONBR on the
                            ' packing row is not null, SASONBR, SDES1, SDES2 and the packing row's
                            ' own UPBRANCH are copied over; when it is null, the three text fields
                            ' are blanked.
                            If CaseType = "SKSPECIAL" Then
                                If IsDBNull(Rs1.Fields("UPBRANCH").Value) Then Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value Else Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                If IsDBNull(Rs3.Fields("SASONBR")) Then '將裝箱單的資料付予品項檔的相對欄位
                                    Rs1.Fields("SASONBR").Value = "" : Rs1.Fields("SDES1").Value = "" : Rs1.Fields("SDES2").Value = ""
                                Else
                                    Rs1.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value : Rs1.Fields("SDES1").Value = Rs3.Fields("SDES1").Value : Rs1.Fields("SDES2").Value = Rs3.Fields("SDES2").Value : Rs1.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                End If
                            End If
                            ' A null CSREC2 on the packing row is stored as an empty string on the
                            ' item row.
                            If Not IsDBNull(Rs3.Fields("CSREC2").Value) Then
                                Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                            Else
                                Rs1.Fields("CSREC2").Value = ""
                            End If

                        End If
                        ' Saves the item row, including the totals recomputed above, whether or
                        ' not a packing row was found.
                        Rs1.Update()
                    End If
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            Loop

1:          If CC = "STOP" Then GoTo 2 Else GoTo 15
2:          Rs1.Close() : Conn1.Close() : RsOp1 = "N"
            ' Reached only when CC is "STOP". Changes already saved for earlier rows in the first
            ' pass remain, but the second pass never runs. Rs1, Rs3 and Rs2 are closed, and the
            ' form closes and returns to EXPALL.
            Rs3.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
            RsOp3 = "N"
            Rs2.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            RsOp2 = "N"
            Call CloseRsConn() : Me.Close() : EXPALL.Show() : GoTo 999
15:         If ODBGN = "N" Then
                ' If the first pass reopened Rs3, it is reopened again here for OPINO and
                ' OldPiDir, so that the second pass starts from the Rs3 file that was opened at
                ' the start.
                Rs3.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                RsOp3 = "N" : ODBGN = "Y"
                PINO = Trim(OPINO) : NewPiDir = OldPiDir
                Call OpenRs3()
            End If
            ' Second pass. Only OTR1 is checked here, so rows with a blank order number still
            ' count toward the shipment totals and the unit tally, but they skip the Rs3 and Rs4
            ' posting.
            Rs1.Requery() : Rs1.Index = "PIODNB" : Rs1.MoveFirst()
            Do While Not Rs1.EOF
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                If Rs1.Fields("OTR1").Value <> "*" Then
                    If (Rs1.Fields("Q").Value <> 0) Or (Rs1.Fields("PK1").Value <> 0) Then
                        ' TEMPQ is the row's shipped quantity. It is 0 when both Q and PK1 are
                        ' zero, so such rows add nothing to the tallies below.
                        TEMPQ = Rs1.Fields("Q").Value

                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If

                        ' A carton range adds PK2 minus PK1 plus 1 packages, so 3 to 7 adds 5. A
                        ' single carton number with PK2 at 0 adds 1, and PK1 at 0 adds nothing.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG = TTPKG + 1
                            End If
                        End If

                    Else
                        TEMPQ = 0
                    End If
                    ' Rs8 keeps one row per unit with its summed quantity. A unit not yet present
                    ' gets a new row with ITMREC set to the row count plus 1. For example, two PCS
                    ' rows with Q 60 and 40 leave UNITQ at 100.
                    MU = Rs1.Fields("UNIT").Value : Rs8.Requery() : Rs8.Index = "UNIT" : Rs8.Seek(MU, SeekEnum.adSeekFirstEQ)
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
                        ' The department is chosen as in the first pass. A blank OTR5 is filled
                        ' from DptChoose and saved again here.
                        If GoVer = "SIN" Then DEPTCODE = "0" : GoTo 77
                        If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose : Rs1.Fields("OTR5").Value = DEPTCODE : Rs1.Update() : GoTo 77
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
77:                     If IsDBNull(Rs1.Fields("OTR4")) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                            SHPBTH = 0
                        Else
                            SHPBTH = Rs1.Fields("OTR4").Value
                        End If
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value
                        ' NowPkNo is the packing number this item row is tied to, which may differ
                        ' from PKNO when the first pass kept an earlier number.
                        If Not IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                            NowPkNo = Rs1.Fields().Item("THISPKNO").Value
                        Else
                            NowPkNo = ""
                        End If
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

                        '判斷訂單號是否有改變，要新增資料時，判斷要新增到哪個資料庫去
                        If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                            ODBGN = "Y" : NewPiDir = DEPTDIR : OPINO = Trim(PINO)
                            Rs3.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                            RsOp3 = "N"
                            Call OpenRs3()
                        End If
                        '開啟裝箱單相關檔案，新增所選定之品項到這所相對應的裝箱單檔案去。
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        Rs3.Requery()
                        Rs3.Index = "ITMREC"
                        Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            ' Adds the shipped quantity to the packing row and stamps it with the
                            ' current PKNO, the item's RCN as SRCN, and the order number.
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            Rs3.Fields("PKNO").Value = Trim(PKNO)
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            Rs3.Update()

                            ' For PIQT "CMB", the PK/BQ slots and TSHQTY are left untouched.
                            If PIQT <> "CMB" Then
                                ' The first slot holding PKNO gets TEMPQ added to it. If an empty
                                ' slot comes before any match, that slot takes PKNO and TEMPQ. For
                                ' example, with PK01 holding another number and BQ01 at 20, and
                                ' PK02 empty, a TEMPQ of 60 fills PK02 and BQ02, and TSHQTY
                                ' becomes 80.
                                For i As Integer = 1 To 15
                                    OTEXPN = "PK" & Format(i, "00") : BB = "BQ" & Format(i, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ : i = 16
                                        End If
                                    Else
                                        Rs3.Fields(OTEXPN).Value = PKNO
                                        Rs3.Fields(BB).Value = TEMPQ : i = 16
                                    End If
                                Next
                                ' TSHQTY is recomputed as the sum of all 15 BQ slots, so it
                                ' reflects every packing list posted to this row.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                Rs3.Update()
                            End If
                            If PRTFORM = "PIPFT" OrElse PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" OrElse PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" OrElse PRTFORM = "RTMEXICO" OrElse PRTFORM = "NCMPI" OrElse PRTFORM = "MEXICOPI" Then
                                ' VOTP1 is "Y" when an existing Rs4 row was updated, "N" when no
                                ' Rs4 row matched and a new one must be added, and "X" when RCN is
                                ' 0, which skips Rs4 for this row.
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        Rs4.Requery() : Rs4.Index = "PINOSRCN"
                                        ' The Rs4 row is keyed by the trimmed order number, the
                                        ' batch and the item's RCN, so the same item shipped in
                                        ' another batch gets a separate invoice row.
                                        Rs4.Seek(New [Object]() {Trim(PINO), SHPBTH, PiRec}, SeekEnum.adSeekFirstEQ)
                                        If Not Rs4.EOF Then
                                            Me.Text = " *********  系統開啟檔案 [4] ************"
                                            Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + TEMPQ : Rs4.Update() : VOTP1 = "Y"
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
                                    ' A new invoice row is first filled with an empty string for
                                    ' type-202 fields and 0 for all others. It is given ITMREC
                                    ' equal to the record count plus 1 and saved before the
                                    ' packing row's fields are copied into it.
                                    Rs4.AddNew()
                                    For i As Integer = 0 To Rs4.Fields.Count - 1
                                        If Rs4.Fields(i).Type = 202 Then
                                            Rs4.Fields(i).Value = ""
                                        Else
                                            Rs4.Fields(i).Value = 0
                                        End If
                                    Next
                                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1 : Rs4.Update()
                                    Rs4.Fields("CSREC").Value = Rs3.Fields("CSREC").Value
                                    Rs4.Fields("NBR").Value = Rs3.Fields("NBR").Value : Rs4.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value : Rs4.Fields("PINBR").Value = Rs3.Fields("PINBR").Value : Rs4.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value
                                    Rs4.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value : Rs4.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value : Rs4.Fields("BRAND").Value = Rs3.Fields("BRAND").Value : Rs4.Fields("MODELA").Value = Rs3.Fields("MODELA").Value : Rs4.Fields("MODELB").Value = Rs3.Fields("MODELB").Value : Rs4.Fields("YEA").Value = Rs3.Fields("YEA").Value : Rs4.Fields("DES1").Value = Rs3.Fields("DES1").Value : Rs4.Fields("DES2").Value = Rs3.Fields("DES2").Value : Rs4.Fields("DES3").Value = Rs3.Fields("DES3").Value : Rs4.Fields("DES4").Value = Rs3.Fields("DES4").Value
                                    Rs4.Fields("DES5").Value = Rs3.Fields("DES5").Value : Rs4.Fields("DES6").Value = Rs3.Fields("DES6").Value : Rs4.Fields("DES7").Value = Rs3.Fields("DES7").Value : Rs4.Fields("DES8").Value = Rs3.Fields("DES8").Value : Rs4.Fields("DES9").Value = Rs3.Fields("DES9").Value : Rs4.Fields("DES10").Value = Rs3.Fields("DES10").Value : Rs4.Fields("DESP1").Value = Rs3.Fields("DESP1").Value : Rs4.Fields("DESP2").Value = Rs3.Fields("DESP2").Value : Rs4.Fields("DESP3").Value = Rs3.Fields("DESP3").Value : Rs4.Fields("DESP4").Value = Rs3.Fields("DESP4").Value : Rs4.Fields("DESP5").Value = Rs3.Fields("DESP5").Value : Rs4.Fields("DESP6").Value = Rs3.Fields("DESP6").Value : Rs4.Fields("DESP7").Value = Rs3.Fields("DESP7").Value : Rs4.Fields("DESP8").Value = Rs3.Fields("DESP8").Value : Rs4.Fields("DESP9").Value = Rs3.Fields("DESP9").Value : Rs4.Fields("DESP10").Value = Rs3.Fields("DESP10").Value : Rs4.Fields("DESC1").Value = Rs3.Fields("DESC1").Value : Rs4.Fields("DESC2").Value = Rs3.Fields("DESC2").Value : Rs4.Fields("DESC3").Value = Rs3.Fields("DESC3").Value : Rs4.Fields("DESC4").Value = Rs3.Fields("DESC4").Value : Rs4.Fields("DESC5").Value = Rs3.Fields("DESC5").Value : Rs4.Fields("DESC6").Value = Rs3.Fields("DESC6").Value : Rs4.Fields("DESC7").Value = Rs3.Fields("DESC7").Value : Rs4.Fields("DESC8").Value = Rs3.Fields("DESC8").Value : Rs4.Fields("DESC9").Value = Rs3.Fields("DESC9").Value : Rs4.Fields("DESC10").Value = Rs3.Fields("DESC10").Value : Rs4.Fields("DESE1").Value = Rs3.Fields("DESE1").Value : Rs4.Fields("DESE2").Value = Rs3.Fields("DESE2").Value : Rs4.Fields("DESE3").Value = Rs3.Fields("DESE3").Value : Rs4.Fields("DESE4").Value = Rs3.Fields("DESE4").Value : Rs4.Fields("DESE5").Value = Rs3.Fields("DESE5").Value : Rs4.Fields("DESE6").Value = Rs3.Fields("DESE6").Value : Rs4.Fields("DESE7").Value = Rs3.Fields("DESE7").Value : Rs4.Fields("DESE8").Value = Rs3.Fields("DESE8").Value : Rs4.Fields("DESE9").Value = Rs3.Fields("DESE9").Value : Rs4.Fields("DESE10").Value = Rs3.Fields("DESE10").Value : Rs4.Fields("UNIT").Value = Rs3.Fields("UNIT").Value : Rs4.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value : Rs4.Fields("FCTY").Value = Rs3.Fields("FCTY").Value : Rs4.Fields("BRCN").Value = Rs3.Fields("BRCN").Value : Rs4.Fields("BTL1").Value = Rs3.Fields("BTL1").Value : Rs4.Fields("BTL2").Value = Rs3.Fields("BTL2").Value : Rs4.Fields("ORCN").Value = Rs3.Fields("ORCN").Value : Rs4.Fields("OTL1").Value = Rs3.Fields("OTL1").Value : Rs4.Fields("OTL2").Value = Rs3.Fields("OTL2").Value
                                    ' For RT the customs code comes from the item row's HSCODE.
                                    ' NCMNBR is copied only for RT and ELLEVAN.
                                    If CaseType = "RT" Then
                                        Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                        Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                    ElseIf CaseType = "ELLEVAN" Then
                                        Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                        Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                    Else
                                        Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                    End If
                                    Rs4.Fields("FBND").Value = Rs3.Fields("FBND").Value : Rs4.Fields("HSCODE").Value = Rs3.Fields("HSCODE").Value : Rs4.Fields("SRCN").Value = Rs3.Fields("SRCN").Value : Rs4.Fields("QTY").Value = Rs3.Fields("QTY").Value : Rs4.Fields("ODRQ").Value = Rs3.Fields("ODRQ").Value : Rs4.Fields("STK").Value = Rs3.Fields("STK").Value : Rs4.Fields("PSTKQ").Value = Rs3.Fields("PSTKQ").Value : Rs4.Fields("QNTY").Value = Rs3.Fields("QNTY").Value : Rs4.Fields("PACK").Value = Rs3.Fields("PACK").Value : Rs4.Fields("NW").Value = Rs3.Fields("NW").Value : Rs4.Fields("GW").Value = Rs3.Fields("GW").Value : Rs4.Fields("USD").Value = Rs3.Fields("USD").Value : Rs4.Fields("OUP").Value = Rs3.Fields("OUP").Value : Rs4.Fields("QUP").Value = Rs3.Fields("QUP").Value : Rs4.Fields("UP").Value = Rs3.Fields("UP").Value : Rs4.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value : Rs4.Fields("UPINV").Value = Rs3.Fields("UPINV").Value : Rs4.Fields("UPOTR").Value = Rs3.Fields("UPOTR").Value
                                    ' On a new Rs4 row, PSHQTY is this row's TEMPQ rather than the
                                    ' packing row's running total. BATCH, PKNO and OTR5 come from
                                    ' SHPBTH, NowPkNo and DEPTCODE.
                                    Rs4.Fields("UPUDR").Value = Rs3.Fields("UPUDR").Value : Rs4.Fields("CST").Value = Rs3.Fields("CST").Value : Rs4.Fields("PICST").Value = Rs3.Fields("PICST").Value : Rs4.Fields("STKCST").Value = Rs3.Fields("STKCST").Value : Rs4.Fields("FCTY").Value = Rs3.Fields("FCTY").Value : Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value : Rs4.Fields("PSHQTY").Value = TEMPQ : Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value : Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value : Rs4.Fields("BATCH").Value = SHPBTH : Rs4.Fields("PKNO").Value = NowPkNo : Rs4.Fields("PINO").Value = PINO : Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value : Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                    Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value : Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value : Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value : Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value : Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value : Rs4.Fields("OTR5").Value = DEPTCODE
                                    Rs4.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value : Rs4.Fields("SDES1").Value = Rs3.Fields("SDES1").Value : Rs4.Fields("SDES2").Value = Rs3.Fields("SDES2").Value : Rs4.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                    Rs4.Fields("CRUSD").Value = Rs3.Fields("CRUSD").Value : Rs4.Fields("CSTDLR").Value = Rs3.Fields("CSTDLR").Value
                                    Rs4.Fields("CFTCBM").Value = Rs3.Fields("CFTCBM").Value : Rs4.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value : Rs4.Update()
                                End If
                            End If
                        Else
                            ' Clearing PINO and PiRec skips the copy-back below when the packing
                            ' row was not found.
                            PINO = "" : PiRec = 0
                        End If
                    Else
                        ' Rows with a blank order number also skip the copy-back.
                        PINO = "" : PiRec = 0
                    End If

                    Me.Text = " *********  系統開啟檔案 [4] ************"
                    ' Repeats the first pass's copy-back, this time after the Rs3 quantities have
                    ' been posted.
                    If Trim(PINO) <> "" And PiRec <> 0 Then   '選單挑選的所有品項，已自動新增一筆CS資料到PACKING檔內，現依順序將每筆PACKING資料值付予品項資料檔相對應欄位。
                        Rs1.Fields("CSREC").Value = Rs3.Fields("CSREC").Value : Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value : Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value : Rs1.Fields("PINBR").Value = Rs3.Fields("PINBR").Value : Rs1.Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value : Rs1.Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value : Rs1.Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value : Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value : Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value : Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value : Rs1.Fields("CODEMDL").Value = Rs3.Fields("CODEMDL").Value : Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value : Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value : Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value : Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value : Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value : Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value : Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value : Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value : Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value : Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value : Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value : Rs1.Fields("DESP1").Value = Rs3.Fields("DESP1").Value : Rs1.Fields("DESP2").Value = Rs3.Fields("DESP2").Value : Rs1.Fields("DESP3").Value = Rs3.Fields("DESP3").Value : Rs1.Fields("DESP4").Value = Rs3.Fields("DESP4").Value : Rs1.Fields("DESP5").Value = Rs3.Fields("DESP5").Value : Rs1.Fields("DESP6").Value = Rs3.Fields("DESP6").Value : Rs1.Fields("DESP7").Value = Rs3.Fields("DESP7").Value : Rs1.Fields("DESP8").Value = Rs3.Fields("DESP8").Value : Rs1.Fields("DESP9").Value = Rs3.Fields("DESP9").Value : Rs1.Fields("DESP10").Value = Rs3.Fields("DESP10").Value : Rs1.Fields("DESC1").Value = Rs3.Fields("DESC1").Value : Rs1.Fields("DESC2").Value = Rs3.Fields("DESC2").Value : Rs1.Fields("DESC3").Value = Rs3.Fields("DESC3").Value : Rs1.Fields("DESC4").Value = Rs3.Fields("DESC4").Value : Rs1.Fields("DESC5").Value = Rs3.Fields("DESC5").Value : Rs1.Fields("DESC6").Value = Rs3.Fields("DESC6").Value : Rs1.Fields("DESC7").Value = Rs3.Fields("DESC7").Value : Rs1.Fields("DESC8").Value = Rs3.Fields("DESC8").Value : Rs1.Fields("DESC9").Value = Rs3.Fields("DESC9").Value : Rs1.Fields("DESC10").Value = Rs3.Fields("DESC10").Value : Rs1.Fields("DESE1").Value = Rs3.Fields("DESE1").Value : Rs1.Fields("DESE2").Value = Rs3.Fields("DESE2").Value : Rs1.Fields("DESE3").Value = Rs3.Fields("DESE3").Value : Rs1.Fields("DESE4").Value = Rs3.Fields("DESE4").Value : Rs1.Fields("DESE5").Value = Rs3.Fields("DESE5").Value : Rs1.Fields("DESE6").Value = Rs3.Fields("DESE6").Value : Rs1.Fields("DESE7").Value = Rs3.Fields("DESE7").Value : Rs1.Fields("DESE8").Value = Rs3.Fields("DESE8").Value : Rs1.Fields("DESE9").Value = Rs3.Fields("DESE9").Value : Rs1.Fields("DESE10").Value = Rs3.Fields("DESE10").Value : Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value : Rs1.Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value : Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                        Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value : Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value : Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                        ' In the second pass a null UPBRANCH takes QUP, and any other value is kept.
                        If IsDBNull(Rs1.Fields("UPBRANCH").Value) Then Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value Else Rs1.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                        ' CSREC2 is copied as it stands, whereas the first pass turned a null
                        ' value into an empty string.
                        Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                    End If
                    ' Every row with OTR1 other than "*" is saved here, including the tally-only
                    ' rows.
                    Rs1.Update() : Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If

            Loop
            ' PINO is restored from PPINO, and the operation and shipping directories are rebuilt
            ' under DistDir for the steps that follow.
            PINO = Trim(PPINO)
            OperDir = DistDir & "OPERATE\" : PkDir = DistDir & "SHIPPING\" : OPIDIR = DistDir & "OPERATE\PI-FILE\"
            OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
            If PRTFORM = "PIPFT" OrElse PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "SKINVSP" Or PRTFORM = "HKSINV" Or PRTFORM = "NTURMK" OrElse PRTFORM = "RTMEXICO" OrElse PRTFORM = "NCMPI" OrElse PRTFORM = "MEXICOPI" Then
                ' Sums the quoted, invoice, CBC and UDR amounts over all Rs4 rows. Each unit price
                ' is first rounded to the number of decimals set by MDCI: 4 for "4", 3 for "3", 1
                ' for "1", and 2 otherwise.
                PSETRTN = "" : TAMT = 0 : TAMTINV = 0 : TAMTCBC = 0 : TAMTUDR = 0
                Rs4.MoveFirst()
                Do While Not Rs4.EOF
                    If MDCI = "4" Then
                        ' The price passes through Format and back through CDbl. For example, with
                        ' MDCI "4", a QUP of 1.23456 becomes 1.2346, which multiplied by a PSHQTY
                        ' of 10 adds 12.346 to TAMT.
                        TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                    ElseIf MDCI = "3" Then
                        TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                    ElseIf MDCI = "1" Then
                        TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                    Else
                        TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                    End If
                    Rs4.MoveNext()
                Loop

                ' Scans for any Rs4 row whose invoice price or CBC price differs from QUP.
                ' MoveLast followed by MoveNext ends the scan at the first mismatch.
                Rs4.MoveFirst()
                Do While Not Rs4.EOF
                    If Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value Or Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value Then
                        '有一筆有價不一致時，判斷是否繼續作業
                        PSETRTN = "Y" : Rs4.MoveLast() : Rs4.MoveNext()
                    Else
                        Rs4.MoveNext()
                    End If
                Loop
                If PSETRTN = "Y" Then
                    ' On a mismatch, the user chooses between continuing and stopping. For PIPFT
                    ' and PRCADJ, continuing does nothing more here; every other form goes on to
                    ' PkInvPrtKind.
                    MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        If PRTFORM = "PIPFT" Then
                        ElseIf PRTFORM = "PRCADJ" Then
                        Else
                            Call PkInvPrtKind()
                        End If
                    Else
                        ' Stopping closes the recordsets and the form. Unless PIQT is "CMB",
                        ' Cmd0Trn is set to "2" and EXPALL is shown.
                        Call CloseRsConn() : Me.Close()
                        If PIQT = "CMB" Then

                        Else
                            Cmd0Trn = "2" : Me.Close() : EXPALL.Show() : GoTo 999
                        End If
                    End If
                Else
                    If PRTFORM = "PIPFT" Then
                    ElseIf PRTFORM = "PRCADJ" Then
                    Else
                        Call PkInvPrtKind()
                    End If
                End If
            Else
                ' Forms outside the list never open Rs4, so they skip the amount totals and the
                ' price check entirely.
                PSETRTN = "" : If PRTFORM = "PIPFT" Then
                ElseIf PRTFORM = "PRCADJ" Then
                Else
                    Call PkInvPrtKind()
                End If
            End If
        Else : MsgBox("此批沒有出任何貨 !!!!") : Call CloseRsConn() : Me.Close()
            ' After the "nothing shipped" message, the form closes. EXPALL is shown again only
            ' when PIQT is not "CMB".
            If PIQT = "CMB" Then
            Else
                Cmd0Trn = "2" : Me.Close() : EXPALL.Show() : GoTo 999
            End If
        End If
999:

    End Sub
End Class
