' Checks a packing list against its order records before the accounting export. Each row of Rs1 is
' matched by its RCN to an order line in Rs3, and for the CAC and PAY print forms the shipped
' quantity is also posted to Rs4. The rows are walked twice in PIODNB index order. The first pass
' fills in missing department codes, row quantities and the packing number, clears this packing
' number's shipped quantity on each matched order line, and copies the order line's descriptive
' fields back into the packing row. The second pass adds each row's quantity back onto the order
' line, its packing slot, its total and Rs4, then sets the working directories and calls AcntCac.
' Rs3 is reopened when the order number or department directory changes, and a record number past
' the end of the order stops the run and returns to EXPALL.
Imports ADODB
Imports System.Type
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing; its result is the updated recordsets and then either a call to AcntCac or a
    ''' return to EXPALL. Rs1 must already be open on the packing rows, and ExpTableStru.PKNO,
    ''' PKTRN, PRTFORM and OPINO must be set, because both passes stamp, seek and compare against
    ''' them.
    ''' </summary>
    Public Sub PkInPiRcChk()
        ' EE1 is the stop flag for this run. It is cleared first so that only a bad record number
        ' found in this run's first pass can set it to STOP.
        EE1 = ""
        ' Text is the form caption. The bracketed markers written to it show which step is running
        ' while the loops work.
        Text = " *********  系統開啟檔案 [1] ************"

        ' A packing list with no rows ends the run here: a message, every connection closed, the
        ' form hidden and closed, and EXPALL shown again.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!! ")
            Rs1.Close()
            Conn1.Close()
            ' RsOp1 tracks whether Rs1 is open. It is set to N right after the explicit close so
            ' the flag matches the real state before CloseRsConn runs.
            RsOp1 = "N"
            CloseRsConn()
            Me.Visible = False
            Me.Close()
            EXPALL.Show()

        Else
            ' The ADVFA print form skips both reconciliation passes. Every other form goes through
            ' the work below.
            If ExpTableStru.PRTFORM <> "ADVFA" Then

                '"PIODNB"
                'PKNO,PKTRN,THISPKNO
                OpenRs3()
                Text = " *****************  系統開啟檔案 [A] ********************"
                ' CAC and PAY also post quantities to Rs4, so Rs4 is opened here. The RsOp4 check
                ' keeps an already open Rs4 from being opened a second time.
                If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
                    ExpTableStru.MTN = "Y"
                    Text = " *********  系統開啟檔案 [A] ************"
                    If RsOp4 <> "Y" Then
                        OpenRs4()
                    End If
                End If

                ' The weight, measure and package totals are reset at the start of each run.
                ' Nothing in this method adds to them.
                TTNW = 0
                TTGW = 0
                TTMEA = 0
                TTPKG = 0

                ' ODBGN stays Y while Rs3 is still on the starting order. The first pass sets it
                ' to N when it switches Rs3 to another order, which tells the code after the loop
                ' to reopen Rs3 on the starting order.
                ODBGN = "Y"
                If (Rs1.RecordCount > 0) Then
                    ' Requery reloads Rs1 from the table, and setting Index to PIODNB makes the
                    ' rows come in that index's order. Rs3 is reopened only when consecutive rows
                    ' differ, so this order decides how often that happens.
                    Rs1.Requery()
                    Rs1.Index = "PIODNB"

                    Rs1.MoveFirst()

                    Do Until Rs1.EOF

                        Text = " ***********************************  系統開啟檔案 [A-1] ************"
                        ' A row with a blank PIODNB has no order to match and is skipped entirely
                        ' in this pass.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then

                            ' Under the SIN version the department code is always 0, which falls
                            ' through to the default DistDir. Otherwise OTR5 is used, and a blank
                            ' OTR5 is filled from DptChoose and saved, so the second pass and
                            ' later runs read the same code.
                            If ProSinMdl01.GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = ProSinMdl01.DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If

                            ' A filled PK2 marks a carton range, and the quantity is the carton
                            ' count times the per-carton quantity. For example, PK1=3, PK2=7 and
                            ' SQ=12 give (7-3+1)*12 = 60. Without a range, Q is just SQ.
                            If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                                Rs1.Fields("S2").Value = "-"
                                Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Else
                                Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            End If

                            ' A null or blank THISPKNO is stamped with the current packing number
                            ' and OTR4 with PKTRN. A row that already has a non-blank THISPKNO
                            ' keeps it and its OTR4, and the second pass reads OTR4 as the
                            ' shipping batch.
                            If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                                Rs1.Fields("THISPKNO").Value = ExpTableStru.PKNO
                                Rs1.Fields("OTR4").Value = ExpTableStru.PKTRN
                            Else
                                If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                    Rs1.Fields("THISPKNO").Value = ExpTableStru.PKNO
                                    Rs1.Fields("OTR4").Value = ExpTableStru.PKTRN
                                End If

                            End If
                            ' One Update saves Q, S2, THISPKNO and OTR4 together for this row.
                            Rs1.Update()

                            ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                            ' RCN is the order line number that is sought in Rs3 below.
                            PiRec = Rs1.Fields("RCN").Value

                            ' Codes "1" through "10" select DistDir1 through DistDir10, and any
                            ' other code, including "0", selects DistDir. The code is trimmed, so
                            ' an OTR5 of "3 " still picks DistDir3.
                            If Trim(DEPTCODE) = "2" Then
                                DEPTDIR = ProSinMdl01.DistDir2
                            Else
                                If Trim(DEPTCODE) = "3" Then
                                    DEPTDIR = ProSinMdl01.DistDir3
                                Else
                                    If Trim(DEPTCODE) = "4" Then
                                        DEPTDIR = ProSinMdl01.DistDir4
                                    Else
                                        If Trim(DEPTCODE) = "5" Then
                                            DEPTDIR = ProSinMdl01.DistDir5
                                        Else
                                            If Trim(DEPTCODE) = "6" Then
                                                DEPTDIR = ProSinMdl01.DistDir6
                                            Else
                                                If Trim(DEPTCODE) = "7" Then
                                                    DEPTDIR = ProSinMdl01.DistDir7
                                                Else
                                                    If Trim(DEPTCODE) = "8" Then
                                                        DEPTDIR = ProSinMdl01.DistDir8
                                                    Else
                                                        If Trim(DEPTCODE) = "9" Then
                                                            DEPTDIR = ProSinMdl01.DistDir9
                                                        Else
                                                            If Trim(DEPTCODE) = "10" Then
                                                                DEPTDIR = ProSinMdl01.DistDir10
                                                            Else
                                                                If Trim(DEPTCODE) = "1" Then
                                                                    DEPTDIR = ProSinMdl01.DistDir1
                                                                Else
                                                                    DEPTDIR = ProSinMdl01.DistDir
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
                            ' OPINO2 holds the last order number this pass switched to. OldPiDir
                            ' is not assigned in this method, so the directory half of the test
                            ' compares against whatever value it held on entry.
                            If Trim(ExpTableStru.PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                                NewPiDir = DEPTDIR
                                OPINO2 = Trim(ExpTableStru.PINO)
                                ODBGN = "N"
                                ' ODBGN becomes N even when Rs3 was not open, but Rs3 is closed
                                ' and reopened only when RsOp3 says it is open.
                                If RsOp3 = "Y" Then
                                    Rs3.Close()
                                    Conn3.Close()
                                    RsOp3 = "N"
                                    OpenRs3()
                                End If
                            End If


                            Text = " *********  系統開啟檔案 [3] ************"
                            ' The seek uses Rs3's current index with the row's record number. EOF
                            ' afterwards means the order has no such line.
                            Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)
                            If (Not Rs3.EOF) Then
                                ' The first pass removes this packing number's earlier
                                ' contribution. Because PSHQTY is zeroed here, the second pass
                                ' rebuilds it as the sum of this run's rows alone, with nothing
                                ' carried over from an earlier run.
                                Rs3.Fields("PSHQTY").Value = 0
                                Rs3.Fields("PKNO").Value = ""
                                VOTP1 = "N"
                                ' PK01-PK15 hold packing numbers and BQ01-BQ15 their quantities.
                                ' Only the slot holding the current PKNO is zeroed, and its number
                                ' is kept so the second pass refills the same slot. Setting dt to
                                ' 16 ends the loop, because Next then carries it past 15.
                                For dt As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(dt, "00")
                                    BB = "BQ" + Format(dt, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                            VOTP1 = "Y"
                                            Rs3.Fields(BB).Value = 0
                                            dt = 16
                                        End If
                                    End If
                                Next

                                ' FCTY is trimmed in place before the order line is saved.
                                Rs3.Fields("FCTY").Value = Trim(Rs3.Fields("FCTY").Value)

                                Rs3.Update()

                            Else
                                ' For an order line that isn't found, a record number past the
                                ' order's record count is treated as an error that stops the run.
                                ' A smaller number only zeroes PiRec so the row is skipped. For
                                ' example, with 12 lines an RCN of 15 stops the run, while a
                                ' missing RCN of 8 is passed over.
                                If PiRec > Rs3.RecordCount Then
                                    MsgBox("裝箱單第  " & Rs1.Fields("ITMREC").Value & "   筆有錯誤 !!!!  訂單  " & ExpTableStru.PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!! ")
                                    EE1 = "STOP"
                                    PiRec = 0
                                    ' Exit Do leaves Rs1 on the bad row. The STOP flag is handled
                                    ' after the loop.
                                    Exit Do
                                Else
                                    PiRec = 0
                                End If

                            End If
                            ' Only a row with a matched order line gets the copy. Codes, brand and
                            ' model, the ten DES, DESP, DESC and DESE texts, units and prices flow
                            ' from the order line into the packing row.
                            If Trim(ExpTableStru.PINO) <> "" And PiRec <> 0 Then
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

                                ' A single Update saves all the copied fields of the packing row.
                                Rs1.Update()
                            End If
                        End If
                        Rs1.MoveNext()
                    Loop

                    ' On STOP everything is closed and control returns to EXPALL. The second pass
                    ' and AcntCac do not run, but the changes already saved in the first pass
                    ' stay.
                    If EE1 = "STOP" Then
                        CloseRsConn()

                        Me.Close()
                        EXPALL.Show()
                    Else
                        ' When the first pass moved Rs3 away, it is reopened on the starting order
                        ' using OPINO and OldPiDir. OpenRs3 runs here whether or not Rs3 was open.
                        If ODBGN = "N" Then
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                            End If
                            ' ODBGN goes back to Y, marking Rs3 as being on the starting order
                            ' again.
                            ODBGN = "Y"
                            ExpTableStru.PINO = Trim(ExpTableStru.OPINO)
                            NewPiDir = OldPiDir
                            OpenRs3()
                        End If

                        ' The second pass walks the rows again in the same index order and adds
                        ' each row's quantity back onto the order lines and Rs4.
                        Rs1.MoveFirst()
                        Do Until Rs1.EOF
                            Text = " ***********************************  系統開啟檔案 [A-1] ************"

                            ' A null Q is saved as 0, so every row, even one without an order,
                            ' gets an Update. TEMPQ then holds the quantity to post.
                            If IsDBNull(Rs1.Fields("Q").Value) Then
                                Rs1.Fields("Q").Value = 0
                            End If
                            Rs1.Update()

                            If Rs1.Fields("Q").Value <> 0 Then
                                TEMPQ = Rs1.Fields("Q").Value
                            Else
                                TEMPQ = 0
                            End If

                            If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                                If ProSinMdl01.GoVer = "SIN" Then
                                    DEPTCODE = "0"
                                Else
                                    If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                        DEPTCODE = ProSinMdl01.DptChoose
                                        Rs1.Fields("OTR5").Value = DEPTCODE
                                        Rs1.Update()
                                    Else
                                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                    End If
                                End If

                                ' SHPBTH comes from OTR4, which the first pass filled with PKTRN
                                ' where THISPKNO was blank, or 0 when OTR4 is blank. It is the
                                ' batch part of the Rs4 key.
                                If IsDBNull(Rs1.Fields("OTR4").Value) OrElse Trim(Rs1.Fields("OTR4").Value) = "" Then

                                    SHPBTH = 0
                                Else
                                    SHPBTH = Rs1.Fields("OTR4").Value
                                End If

                                ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                                PiRec = Rs1.Fields("RCN").Value
                                ' NowPkNo keeps the row's own packing number, or "" when none is
                                ' stored, for any new Rs4 row.
                                If Not IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                                    NowPkNo = Rs1.Fields("THISPKNO").Value
                                Else
                                    NowPkNo = ""
                                End If
                                ' This is the same code-to-directory mapping as the first pass, so
                                ' a row resolves to the same directory in both passes.
                                If Trim(DEPTCODE) = "2" Then
                                    DEPTDIR = ProSinMdl01.DistDir2
                                Else
                                    If Trim(DEPTCODE) = "3" Then
                                        DEPTDIR = ProSinMdl01.DistDir3
                                    Else
                                        If Trim(DEPTCODE) = "4" Then
                                            DEPTDIR = ProSinMdl01.DistDir4
                                        Else
                                            If Trim(DEPTCODE) = "5" Then
                                                DEPTDIR = ProSinMdl01.DistDir5
                                            Else
                                                If Trim(DEPTCODE) = "6" Then
                                                    DEPTDIR = ProSinMdl01.DistDir6
                                                Else
                                                    If Trim(DEPTCODE) = "7" Then
                                                        DEPTDIR = ProSinMdl01.DistDir7
                                                    Else
                                                        If Trim(DEPTCODE) = "8" Then
                                                            DEPTDIR = ProSinMdl01.DistDir8
                                                        Else
                                                            If Trim(DEPTCODE) = "9" Then
                                                                DEPTDIR = ProSinMdl01.DistDir9
                                                            Else
                                                                If Trim(DEPTCODE) = "10" Then
                                                                    DEPTDIR = ProSinMdl01.DistDir10
                                                                Else
                                                                    If Trim(DEPTCODE) = "1" Then
                                                                        DEPTDIR = ProSinMdl01.DistDir1
                                                                    Else
                                                                        DEPTDIR = ProSinMdl01.DistDir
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

                                ' This pass tracks the order in OPINO rather than OPINO2 and
                                ' updates it. On a change it always calls OpenRs3, even when Rs3
                                ' was not open.
                                If Trim(ExpTableStru.PINO) <> Trim(ExpTableStru.OPINO) Or OldPiDir <> DEPTDIR Then
                                    ODBGN = "Y"
                                    NewPiDir = DEPTDIR
                                    ExpTableStru.OPINO = Trim(ExpTableStru.PINO)
                                    If RsOp3 = "Y" Then
                                        Rs3.Close()
                                        Conn3.Close()
                                        RsOp3 = "N"
                                    End If
                                    OpenRs3()
                                End If

                                Text = " *********  系統開啟檔案 [3] ************"
                                ' The seek is the same one as the first pass, and the first pass
                                ' has already zeroed PSHQTY on this line.
                                Rs3.Seek(PiRec, SeekEnum.adSeekFirstEQ)

                                If (Not Rs3.EOF) Then

                                    ' PSHQTY adds up the rows that point to this order line. For
                                    ' example, two rows with RCN 5 and Q of 60 and 40 take it from
                                    ' 0 to 60 to 100. PKNO, SRCN and PINO are stamped on the line
                                    ' too.
                                    Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                    Rs3.Fields("PKNO").Value = ExpTableStru.PKNO
                                    Rs3.Fields("SRCN").Value = PiRec
                                    Rs3.Fields("PINO").Value = Trim(ExpTableStru.PINO)

                                    Rs3.Update()

                                    ' VOTP1 is reused here. It first marks whether a packing slot
                                    ' was found or claimed, and later it carries the Rs4 outcome.
                                    VOTP1 = "N"
                                    ' When Para is CMB, the packing slots and TSHQTY are left
                                    ' untouched.
                                    If ProSinMdl01.Para <> "CMB" Then
                                        ' Scanning from PK01, the first slot that either already
                                        ' holds this PKNO or is blank wins. A blank slot is
                                        ' claimed with this PKNO. The slot gets the running
                                        ' PSHQTY, so later rows for the same line overwrite it
                                        ' with the larger total. If all 15 slots hold other
                                        ' numbers, no slot is written.
                                        For dt As Integer = 1 To 15
                                            OTEXPN = "PK" + Format(dt, "00")
                                            BB = "BQ" + Format(dt, "00")
                                            If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                                If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                                    VOTP1 = "Y"
                                                    Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                                    dt = 16
                                                End If
                                            Else
                                                If VOTP1 = "N" Then
                                                    Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO
                                                    Rs3.Fields(BB).Value = Rs3.Fields("PSHQTY").Value
                                                    dt = 16
                                                End If
                                            End If
                                        Next
                                        ' TSHQTY is recomputed as the sum of all fifteen slot
                                        ' quantities. For example, BQ01=100, BQ02=50 and the rest
                                        ' 0 give 150.
                                        Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                        Rs3.Update()
                                    End If


                                    ' For CAC and PAY the row's quantity is also posted to Rs4,
                                    ' either onto a matching record or into a new one.
                                    If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then


                                        If Rs1.RecordCount > 0 Then
                                            AA = Rs1.Fields("ITMREC").Value
                                            ' A row whose RCN is 0 gets VOTP1=X, so Rs4 is neither
                                            ' updated nor added to.
                                            If Rs1.Fields("RCN").Value <> 0 Then

                                                ' Rs4 is reloaded before each seek, and the PINOSRCN
                                                ' index is sought with a three-part key: the trimmed
                                                ' order number, the batch and the record number.
                                                Rs4.Requery()
                                                Rs4.Index = "PINOSRCN"
                                                Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), SHPBTH, PiRec}, SeekEnum.adSeekFirstEQ)

                                                If (Not Rs4.EOF) Then
                                                    Text = " *********  系統開啟檔案 [4] ************"

                                                    ' A matching Rs4 record accumulates the quantity.
                                                    ' For example, a PSHQTY of 60 plus a TEMPQ of 40
                                                    ' becomes 100.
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
                                        ' VOTP1=N, meaning no matching record or no Rs1 rows, adds
                                        ' a new Rs4 record built from the order line.
                                        If VOTP1 = "N" Then


                                            Rs4.AddNew()
                                            ' The new ITMREC is one past the current record count.
                                            ' For example, a table with 7 records gets 8.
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
                                            ' SRCN on the order line was set to PiRec just above.
                                            ' The new record therefore holds the same order
                                            ' number, batch and record number that the seek used,
                                            ' so later rows with that key take the found branch.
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
                                            ' The new record starts with this row's quantity
                                            ' rather than the order line's running total.
                                            Rs4.Fields("PSHQTY").Value = TEMPQ
                                            Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                            Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                            Rs4.Fields("BATCH").Value = SHPBTH
                                            Rs4.Fields("PKNO").Value = NowPkNo
                                            Rs4.Fields("PINO").Value = ExpTableStru.PINO
                                            Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                            Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                            Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                            Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                            Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                            Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                            Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                            ' The row's department code is stored on the new
                                            ' record.
                                            Rs4.Fields("OTR5").Value = DEPTCODE

                                            ' Inside the null branch, the replacement depends on
                                            ' the ADO field type: adVarWChar fields get an empty
                                            ' string and every other type gets 0.
                                            For dt As Integer = 0 To Rs4.Fields.Count - 1
                                                If IsDBNull(Rs4.Fields(dt)) Then
                                                    If Rs4.Fields(dt).Type = DataTypeEnum.adVarWChar Then
                                                        Rs4.Fields(dt).Value = ""
                                                    Else
                                                        Rs4.Fields(dt).Value = 0
                                                    End If
                                                End If
                                            Next
                                            ' This Update commits the new Rs4 record.
                                            Rs4.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' A row without an order clears PINO and PiRec, so nothing from
                                ' the previous row carries forward.
                                ExpTableStru.PINO = ""
                                PiRec = 0
                            End If
                            ' The caption goes back to the Rs1 marker before moving to the next
                            ' row.
                            Text = " *********  系統開啟檔案 [1] ************"
                            Rs1.MoveNext()
                        Loop
                        ' PINO is restored from PPINO. The operation and shipping directories are
                        ' built by appending fixed subfolders to DistDir, so DistDir must end with
                        ' a backslash for the paths to join.
                        ExpTableStru.PINO = Trim(PPINO)
                        OperDir = ProSinMdl01.DistDir + "OPERATE\"
                        ExpTableStru.PkDir = ProSinMdl01.DistDir + "SHIPPING\"
                        OPIDIR = ProSinMdl01.DistDir + "OPERATE\PI-FILE\"
                        OPKDIR = ProSinMdl01.DistDir + "SHIPPING\PKG-FILE\"
                        ' AcntCac runs only on this path, after both passes have finished without
                        ' a STOP.
                        AcntCac()



                    End If


                Else
                    ' Rs1 has no positive record count at this point, so the run ends with a
                    ' message and a return to EXPALL.
                    MsgBox("此批沒有出任何貨 !!!! ")
                    CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If

            Else
                ' For ADVFA with rows, the method returns without touching any recordset.
                If Rs1.RecordCount > 0 Then

                Else
                    ' For ADVFA with no rows, the run ends the same way as for the other forms: a
                    ' message, closed connections and a return to EXPALL.
                    MsgBox("此批沒有出任何貨 !!!! ")
                    CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
    End Sub

End Class
