' Recomputes a packing list's per-row quantities, weights and measures, and reconciles them with
' the order files before the invoice or packing list is produced. PkInvChkAllold2 reads the
' packing recordset Rs1 twice in PIODNB order. The first pass fills each row's totals and clears
' this packing number's earlier quantities from the order line it points to in Rs3. The second
' pass adds those quantities back, sums quantities per unit into Rs8 and, for the listed PRTFORM
' values, builds the shipped-line recordset Rs4. Rs3 is closed and reopened whenever the order
' number or department directory changes between rows, and PINO, PKNO, OPINO, OPINO2, OldPiDir and
' NewPiDir carry state between steps. Finally the routine totals amounts from Rs4, asks for
' confirmation when UPINV or UPCBC differ from QUP, and either calls PkInvPrtKind or returns to
' EXPALL.
Imports ADODB
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing; it works on shared variables. Rs1 must be
    ''' positioned on this packing list's rows, and Trec must hold their count. PKNO must hold the
    ''' packing number, and PRTFORM, GoVer, CaseType, PIQT, FRTCAC and MDCI must be set before the
    ''' call. Rs1 and Rs2 are expected to be open, because the STOP path closes them along with
    ''' their connections.
    ''' </summary>
    Sub PkInvChkAllold2()

        ' Resets the eighteen controls Text40 through Text417 to "0". Each name is built by
        ' concatenation, so X = 10 gives "Text410". If a name has no matching control, Me.Controls
        ' returns Nothing and the assignment throws.
        For X = 0 To 17
            Me.Controls("Text4" & X).Text = "0"
        Next
        ' Rs6 serves the unit lookup in pass 1 and Rs8 collects per-unit totals in pass 2. CC is
        ' cleared because pass 1 sets it to "STOP" when a row points past the end of its order.
        OpenRs6()
        OpenRs8()
        CC = ""
        OpenRs3()
        ShowProgressBar()
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Rs4 is opened only for this list of print forms. The same list gates the Rs4 posting in
        ' pass 2 and the amount totals after it, so a form added here must be added at those two
        ' checks as well.
        If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            OpenRs4()
        End If
        ' Net weight, gross weight, measure and package totals restart at zero. ODBGN "Y" means
        ' Rs3 still holds the file that was open before pass 1.
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
        ODBGN = "Y"
        ' With no rows, the Else branch at the end reports that nothing was shipped and leaves the
        ' form. This guard also keeps MoveFirst away from an empty recordset.
        If (Trec > 0) Then
            ' Requery picks up rows written by earlier steps. Ordering by the PIODNB index keeps
            ' each order's rows together, so Rs3 is reopened once per run of rows rather than once
            ' per row.
            Rs1.Requery
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst
            NowRec = 1
            Do While Not Rs1.EOF
                ' Progress is the row position as a percentage of Trec. For example, row 10 of 40
                ' shows 25.
                ProgressBar1.Value = (NowRec / Trec * 100)
                LabelBar.Text = "步驟 (1) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & _
                                 "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
                ' DD keeps this row's ITMREC only so the error message below can name the faulty
                ' packing row.
                DD = Rs1.Fields("ITMREC").Value
                ' Pass 1 skips rows with a blank order number and rows whose OTR1 is "*". Those
                ' rows are neither recalculated nor written back in this pass.
                If Not Trim(Rs1.Fields("PIODNB").Value) = "" And Rs1.Fields("OTR1").Value <> "*" Then
                    ' When GoVer is "SIN", every row uses department "0", which falls through to
                    ' DistDir below. Otherwise a blank OTR5 is filled from DptChoose and saved on
                    ' the row, so pass 2 and later runs reuse the same choice.
                    If GoVer = "SIN" Then DEPTCODE = "0" : GoTo ADDSINBal
                    If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                        DEPTCODE = DptChoose
                        Rs1.Fields("OTR5").Value = DEPTCODE
                        Rs1.Update
                    Else
                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                    End If
' A positive PK2 marks a carton range PK1..PK2 with identical contents, so per-carton values are
' multiplied by the carton count PK2 - PK1 + 1. For example, PK1 3, PK2 7, SQ 12 and NW 2.5 give 5
' cartons, Q 60, TNW 12.5 and CTN1 5.
ADDSINBal:          If Not IsDBNull(Rs1.Fields("PK2")) And Rs1.Fields("PK2").Value > 0 Then
                        Rs1.Fields("S2").Value = "-"
                        Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                        Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                        ' FRTCAC "2" keeps four decimals for measure, and any other value keeps
                        ' two. Per-carton MEA is rounded before it is multiplied. For example, MEA
                        ' 0.0321 across 5 cartons gives 0.1605 with "2", but 0.15 otherwise (0.03
                        ' × 5).
                        If FRTCAC = "2" Then
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Update
                    Else
                        ' A single carton, or no carton number, copies the per-carton values
                        ' unchanged. CTN1 is 1 only when PK1 is positive, so a row without a
                        ' carton number counts as zero cartons.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                        If Not IsDBNull(Rs1.Fields("PK1")) And Rs1.Fields("PK1").Value > 0 Then
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                        Rs1.Update
                    End If
                    ' RCN is the line number within the order. It is the ITMREC key used to seek
                    ' the order line in Rs3.
                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    piRec = Rs1.Fields("RCN").Value
                    ' DEPTCODE "1" through "10" selects DistDir1 through DistDir10. Any other
                    ' code, including "0" from the SIN path, selects DistDir. The comparison is on
                    ' trimmed strings, so "03" falls to DistDir rather than DistDir3.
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

                    ' Rs3 is reopened only when the order number or directory changes. OPINO2
                    ' tracks pass 1's last order separately from OPINO, which the restore step and
                    ' pass 2 rely on. ODBGN "N" records that Rs3 no longer holds its original file
                    ' and must be restored after this loop.
                    If Not Trim(PINO) = Trim(OPINO2) Or Not OldPiDir = DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ODBGN = "N"
                        Rs3.Close
                        Conn3.Close
                        RsOP3 = "N"
                        OpenRs3()
                    End If
                    ' Seek option 1 (adSeekFirstEQ) positions on the first row whose ITMREC equals
                    ' piRec. A miss leaves Rs3 at EOF. The index must be set before Seek can use
                    ' it.
                    Rs3.Requery
                    Rs3.Index = "ITMREC"
                    Rs3.Seek(piRec, 1)
                    ' A found order line first loses this packing list's previous contribution:
                    ' PSHQTY is set to 0 and PKNO is cleared, so pass 2 can add fresh quantities
                    ' without counting twice. A blank UNIT defaults to PCS/PCE, and a zero
                    ' UPBRANCH takes QUP.
                    If Not Rs3.EOF Then
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If

                        ' For case type RT, blank CBCNBR and CODENBR are filled from NBR and
                        ' PINBR, so later copies to Rs1 and Rs4 carry those values.
                        If CaseType = "RT" Then
                            If Trim(Rs3.Fields("CBCNBR").Value) = "" Then Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                            If Trim(Rs3.Fields("CODENBR").Value) = "" Then Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                        End If
                        Rs3.Update
                        ' The pairs PK01..PK10 and BQ01..BQ10 hold per-packing-list quantities on
                        ' an order line. The first slot whose number equals PKNO has its quantity
                        ' zeroed, and the slot name is kept so pass 2 reuses it. Setting X to 11
                        ' ends the For loop early, because Next then exceeds 10.
                        For X = 1 To 10
                            OTEXPN = "PK" & Format(X, "00")
                            BB = "BQ" & Format(X, "00")
                            If Not IsDBNull(Rs3.Fields(OTEXPN)) And Not Trim(Rs3.Fields(OTEXPN).Value) = "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO Then Rs3.Fields(BB).Value = 0 : X = 11
                            End If
                        Next X
                        Rs3.Update
                        ' CUNIT is refreshed from the Rs6 row whose UNIT matches. When no row
                        ' matches, the existing CUNIT stays, for example the PCE default set
                        ' above.
                        MU = Rs3.Fields("UNIT").Value
                        Rs6.Requery
                        Rs6.Index = "UNIT"
                        Rs6.Seek(MU, 1)
                        If Not Rs6.EOF Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update
                        End If
                        If PRTFORM = "PIPFT" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or PRTFORM = "HKSINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                        End If
                    Else
                        ' On a miss, a piRec beyond Rs3.RecordCount means the row points to a line
                        ' the order does not have. The user is told, CC becomes "STOP" and pass 1
                        ' ends at once, leaving later rows unprocessed. For example, RCN 15 on a
                        ' 12-line order stops the run, while a missing RCN 8 only clears piRec so
                        ' the copy below is skipped.
                        If piRec > Rs3.RecordCount Then
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & piRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            CC = "STOP"
                            piRec = 0
                            Exit Do
                        Else
                            piRec = 0
                        End If
                    End If

                    ' Copies the order line's numbers, models, descriptions in every language set,
                    ' units and prices onto the packing row, so later output reads them from Rs1.
                    ' This runs only when an order line was found.
                    If Trim(PINO) <> "" And Not piRec = 0 Then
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
                        ' For case type HKS, a null or zero UPBRANCH falls back to QUP. A null
                        ' SASONBR on the order line blanks the three SASO fields. Otherwise those
                        ' fields are copied along with UPBRANCH, which then overrides the
                        ' fallback.
                        If CaseType = "HKS" Then
                            If IsDBNull(Rs1.Fields("UPBRANCH")) Or Rs1.Fields("UPBRANCH").Value = 0 Then _
                            Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            If IsDBNull(Rs3.Fields("SASONBR")) Then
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
                    ' Commits this row even when no order line matched, so the totals computed
                    ' above are saved either way.
                    Rs1.Update
                End If
                Rs1.MoveNext
                NowRec = NowRec + 1
            Loop
            ' On STOP, Rs1, Rs3, Rs2 and their connections are closed and their open flags reset
            ' before CloseRsConn and the return to EXPALL. Pass 2, Rs8 and Rs4 are not touched,
            ' but rows already updated in pass 1 keep their changes.
            If CC = "STOP" Then
                Rs1.Close
                Conn1.Close
                RsOp1 = "N"
                Rs3.Close
                Conn3.Close
                RsOp3 = "N"
                Rs2.Close
                Conn2.Close
                RsOp2 = "N"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            ' If pass 1 switched Rs3 to another order file, Rs3 is reopened after PINO and
            ' NewPiDir are set back to OPINO and OldPiDir, and ODBGN is reset to "Y".
            If ODBGN = "N" Then
                Rs3.Close
                Conn3.Close
                RsOp3 = "N"
                ODBGN = "Y"
                PINO = Trim(OPINO)
                NewPiDir = OldPiDir
                OpenRs3()
            End If
            ' Pass 2 rereads from the first row in the same order, so it sees the Q, TNW, TGW and
            ' TMEA values that pass 1 just wrote.
            Rs1.Requery
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst
            NowRec = 1
            Do While Not Rs1.EOF
                ProgressBar1.Value = (NowRec / Trec * 100)
                LabelBar.Text = "步驟 (2) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & _
                                 "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
                ' Pass 2 takes every row not marked "*", including rows with a blank order number.
                ' Those rows count toward weights, measures, packages and unit totals but are not
                ' posted to order files, and because pass 1 skipped them they keep whatever totals
                ' they already held.
                If Not Rs1.Fields("OTR1").Value = "*" Then
                    ' TEMPQ is the quantity this row posts to Rs8, Rs3 and Rs4.
                    If Not Rs1.Fields("Q").Value = 0 Then
                        TEMPQ = Rs1.Fields("Q").Value
                    Else
                        TEMPQ = 0
                    End If
                    If Not Rs1.Fields("TNW").Value = 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Not Rs1.Fields("TGW").Value = 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If
                    If Not Rs1.Fields("TMEA").Value = 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
                    ' When both PK1 and PK2 are nonzero, the whole range is counted. When only PK1
                    ' is set, one package is counted. For example, PK1 3 with PK2 7 adds 5, PK1 8
                    ' with PK2 0 adds 1, and PK1 0 adds none.
                    If Not Rs1.Fields("PK2").Value = 0 And Not Rs1.Fields("PK1").Value = 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Else
                        If Not Rs1.Fields("PK1").Value = 0 Then
                            TTPKG = TTPKG + 1
                        End If
                    End If
                    ' Rs8 keeps one row per unit. The first time a unit appears, a row numbered
                    ' RecordCount + 1 is added with this row's CUNIT and quantity; later rows add
                    ' to UNITQ. For example, two PCS rows with Q 60 and 40 leave UNITQ 100.
                    MU = Rs1.Fields("UNIT").Value
                    Rs8.Requery
                    Rs8.Index = "UNIT"
                    Rs8.Seek(MU, 1)
                    If Rs8.EOF = True Then
                        Rs8.AddNew
                        Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                        Rs8.Fields("UNIT").Value = MU
                        Rs8.Fields("CUNIT").Value = Rs1.Fields("CUNIT").Value
                        Rs8.Fields("UNITQ").Value = TEMPQ
                        Rs8.Update
                    Else
                        Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ
                        Rs8.Update
                    End If
                    ' The department is resolved the same way as in pass 1. The shipping batch
                    ' SHPBTH comes from OTR4, or 0 when it is blank, and is later written to BATCH
                    ' in Rs4.
                    If Not Trim(Rs1.Fields("PIODNB").Value) = "" Then
                        If GoVer = "SIN" Then DEPTCODE = "0" : GoTo ADDSINBal3
                        If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
ADDSINBal3:             If IsDBNull(Rs1.Fields("OTR4")) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                            SHPBTH = 0
                        Else
                            SHPBTH = Rs1.Fields("OTR4").Value
                        End If
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        piRec = Rs1.Fields("RCN").Value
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

                        ' Compared against OPINO, which was restored after pass 1, so the first
                        ' row reopens Rs3 only if its order or directory differs from the file
                        ' currently open.
                        If Not Trim(PINO) = Trim(OPINO) Or Not OldPiDir = DEPTDIR Then
                            ODBGN = "Y"
                            NewPiDir = DEPTDIR
                            OPINO = Trim(PINO)
                            Rs3.Close
                            Conn3.Close
                            RsOp3 = "N"
                            OpenRs3()
                        End If
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        Rs3.Requery
                        Rs3.Index = "ITMREC"
                        Rs3.Seek(piRec, 1)
                        ' PSHQTY accumulates TEMPQ. Because pass 1 zeroed it, PSHQTY ends as the
                        ' sum over all packing rows pointing at this line; for example, rows of 60
                        ' and 40 give 100. PKNO, SRCN and PINO are stamped on the order line.
                        If Not Rs3.EOF Then
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            Rs3.Fields("PKNO").Value = Trim(PKNO)
                            Rs3.Fields("SRCN").Value = piRec
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            Rs3.Update
                            ' Scanning from PK01, a slot equal to PKNO gets TEMPQ added, and the
                            ' first blank slot met before any match is claimed for PKNO. If all
                            ' ten slots hold other numbers, the quantity is not recorded in any
                            ' slot. For example, PK01 "A" with 100 and a blank PK02 give PK02 "B"
                            ' with 60 when this list is "B" with Q 60. Order type CMB skips the
                            ' slots and TSHQTY entirely.
                            If Not PIQT = "CMB" Then
                                For X = 1 To 10
                                    OTEXPN = "PK" & Format(X, "00")
                                    BB = "BQ" & Format(X, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN)) And Not Trim(Rs3.Fields(OTEXPN).Value) = "" Then
                                        If Rs3.Fields(OTEXPN).value = PKNO Then Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ : X = 11
                                    Else
                                        Rs3.Fields(OTEXPN).Value = PKNO : Rs3.Fields(BB).Value = TEMPQ : X = 11
                                    End If
                                Next X
                                ' TSHQTY is the sum of all ten slot quantities. In the example
                                ' above it becomes 160, counting every packing list shipped
                                ' against this line.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                Rs3.Update
                            End If
                            ' Trec is always positive inside this branch, so VOTP1 depends on RCN
                            ' and the Rs4 lookup. "Y" means an existing Rs4 row was increased, "N"
                            ' means a row must be created, and "X" (RCN zero) posts nothing.
                            If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                                If Trec > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Not Rs1.Fields("RCN").Value = 0 Then
                                        Rs4.Requery
                                        Rs4.Index = "PINOSRCN"
                                        ' The seek key is an array of the trimmed order number and
                                        ' line number for the composite index PINOSRCN. A match
                                        ' adds TEMPQ; for example, two packing rows of 60 and 40
                                        ' on one order line create the row at 60 and then raise it
                                        ' to 100.
                                        Rs4.Seek(New Object() {Trim(PINO), piRec}, 1)
                                        If Not Rs4.EOF Then
                                            Me.Text = " *********  系統開啟檔案 [4] ************"
                                            Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + TEMPQ
                                            Rs4.Update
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
                                ' A new Rs4 row first sets every field to "" when its type is 202
                                ' (adVarWChar) and to 0 otherwise, so no column stays null. After
                                ' ITMREC is set, the first Update commits this blank row, and the
                                ' copies below are saved by the second Update.
                                If VOTP1 = "N" Then
                                    Rs4.AddNew
                                    For C = 0 To Rs4.Fields.Count - 1
                                        If Rs4.Fields(C).Type = 202 Then
                                            Rs4.Fields(C).Value = ""
                                        Else
                                            Rs4.Fields(C).Value = 0
                                        End If
                                    Next C
                                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                    Rs4.Update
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
                                    ' For case type RT, CCDE comes from the packing row's HSCODE
                                    ' and NCMNBR is copied too. Other case types take CCDE from
                                    ' the order line.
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
                                    ' PSHQTY starts at this row's TEMPQ rather than the order
                                    ' line's accumulated PSHQTY, since later rows add to it
                                    ' through the seek above. BATCH and OTR5 record this row's
                                    ' batch and department.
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
                                    Rs4.Update
                                End If
                            End If
                        Else
                            ' When the order line is not found, PINO and piRec are cleared so the
                            ' copy-back below is skipped.
                            PINO = "" : piRec = 0
                        End If
                    Else
                        ' A blank order number also clears PINO and piRec, so nothing is copied
                        ' from Rs3.
                        PINO = "" : piRec = 0
                    End If
                    Me.Text = " *********  系統開啟檔案 [4] ************"
                    ' Same copy-back as pass 1, except that UPBRANCH is filled from QUP only when
                    ' it is null and the HKS SASO handling is absent.
                    If Trim(PINO) <> "" And Not piRec = 0 Then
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
                        If IsDBNull(Rs1.Fields("UPBRANCH")) Then
                            Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If
                    End If
                    Rs1.Update
                End If
                Rs1.MoveNext
                NowRec = NowRec + 1
            Loop
            ' After both passes, PINO goes back to PPINO for the steps that follow.
            PINO = Trim(PPINO)

            ' Paths are built by plain concatenation, so DistDir must end with a path separator
            ' for the folders to resolve under it.
            OperDir = DistDir + "OPERATE\"
            PkDir = DistDir + "SHIPPING\"
            OPIDIR = DistDir + "OPERATE\PI-FILE\"
            OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
            If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                ' PSETRTN flags a price mismatch. The four amount totals restart at zero for each
                ' run.
                PSETRTN = "" : TAMT = 0 : TAMTINV = 0 : TAMTCBC = 0 : TAMTUDR = 0
                Rs4.MoveFirst
                Do While Not Rs4.EOF
                    ' Each Rs4 row adds its unit price, rounded by Format to MDCI decimals and
                    ' converted back to Double, times PSHQTY. MDCI "4" keeps four decimals, "3"
                    ' three, "1" one, and any other value two. For example, MDCI "3", QUP 1.23456
                    ' and PSHQTY 100 give "1.235" and add 123.5.
                    If MDCI = "4" Then
                        TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                    Else
                        If MDCI = "3" Then
                            TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        Else
                            If MDCI = "1" Then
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
                        End If
                    End If
                    Rs4.MoveNext
                Loop
                ' A row whose UPINV or UPCBC differs from QUP sets PSETRTN. MoveLast then MoveNext
                ' leaves Rs4 at EOF before jumping to QCBC. The comparison is exact, so any
                ' difference in stored value counts as a mismatch.
                Rs4.MoveFirst
                Do While Not Rs4.EOF
                    If Not Rs4.Fields("UPINV").Value = Rs4.Fields("QUP").Value Or Not Rs4.Fields("UPCBC").Value = Rs4.Fields("QUP").Value Then PSETRTN = "Y" : Rs4.MoveLast : Rs4.MoveNext : GoTo QCBC
                    Rs4.MoveNext
                Loop
QCBC:           If PSETRTN = "Y" Then
                    ' YES goes on to PkInvPrtKind, except for PIPFT and PRCADJ, which end after
                    ' the Rs3 and Rs4 updates. NO closes the recordsets and the form, and unless
                    ' PIQT is CMB sets Cmd0Trn to "2" and shows EXPALL.
                    MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", vbYesNo)
                    If MsgResponse = vbYes Then
                        If PRTFORM = "PIPFT" Then GoTo XX1
                        If PRTFORM = "PRCADJ" Then GoTo XX1
                        Call PkInvPrtKind()
XX1:
                    Else
                        Call CloseRsConn()
                        Me.Close()
                        If PIQT = "CMB" Then GoTo XX5
                        Cmd0Trn = "2"
                        Me.Close()
                        EXPALL.Show()
XX5:
                    End If
                Else
                    ' With no price mismatch, the same rule applies: PkInvPrtKind runs for every
                    ' listed form except PIPFT and PRCADJ.
                    If PRTFORM = "PIPFT" Then GoTo XX2
                    If PRTFORM = "PRCADJ" Then GoTo XX2
                    Call PkInvPrtKind()
XX2:
                End If
            Else
                ' Forms outside the list skip the Rs4 amount totals and the price check, clear
                ' PSETRTN and go straight to PkInvPrtKind.
                PSETRTN = ""
                If PRTFORM = "PIPFT" Then GoTo XX3
                If PRTFORM = "PRCADJ" Then GoTo XX3
                Call PkInvPrtKind()
XX3:
            End If
        Else
            ' With no packing rows, the user is told nothing was shipped, all recordsets are
            ' closed and the form shuts. For order type CMB, EXPALL is not shown and Cmd0Trn is
            ' left unchanged.
            MsgBox("此批沒有出任何貨 !!!!")
            Call CloseRsConn()
            Me.Close()
            If PIQT = "CMB" Then GoTo XX6
            Cmd0Trn = "2"
            Me.Close()
            EXPALL.Show()
XX6:
        End If
    End Sub
End Class
