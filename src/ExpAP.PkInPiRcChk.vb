' Reconciles a batch's packing-list rows (Rs1) with the order detail lines (Rs3) they ship from,
' and, for the CAC and PAY print forms, with a second detail set (Rs4). A first pass over Rs1, in
' PIODNB index order, works out each row's quantity Q. It zeroes the shipped quantity of the
' matching Rs3 line and its slot for the current packing number, and copies the line's
' descriptions and prices into the packing row; a row whose RCN exceeds the order's line count
' stops the whole run. A second pass adds each row's Q back onto its Rs3 line, records the packing
' number in one of fifteen PK/BQ slots, totals those slots, and updates or appends the matching
' Rs4 line. Rs3 is reopened when the order number or department directory changes, the zeroing
' pass must run before the adding pass, and AcntCac runs only after both. The ADVFA form skips
' both passes and only checks that rows exist.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared state drives the result: Rs1, Rs3 and Rs4 are the open recordsets, and
    ''' ExpTableStru.PKNO names the packing number whose slots are rebuilt. ProSinMdl01.EE1 ends as
    ''' "STOP" when a packing row points past the end of its order, and in that case AcntCac is
    ''' never called.
    ''' </summary>
    Public Sub PkInPiRcChk()
        '********************************************************************************************
        '***********  檢查PKINV檔案內的資料是否都存在 PIODBL檔 (對應的 裝箱單明細檔) 中
        '***********  檢查裝箱單明細檔  每一筆出貨資料  都有在 PKINV中都有存在         *************
        '***********  檢查 Ordno  必須一修一樣                                         *************
        '********************************************************************************************


        ProSinMdl01.EE1 = ""
        ' The window title is rewritten at each stage as a progress marker, so the last title
        ' shown tells which file was being worked on if a step fails.
        Me.Text = " *********  系統開啟檔案 [1] ************"
        ' An empty batch releases Rs1 and its connection, marks RsOp1 as closed, closes everything
        ' else, and hands control back to the EXPALL form without touching any order data.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
            Rs1.Close()
            Conn1.Close()
            ProSinMdl01.RsOp1 = "N"
            CloseRsConn()
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        ' For every form except ADVFA the order detail file is opened, and the packing rows are
        ' reconciled against it in the two passes below.
        If Not ExpTableStru.PRTFORM = "ADVFA" Then
            Call OpenRs3()
            Me.Text = " *****************  系統開啟檔案 [A] ********************"
            ' Only the CAC and PAY forms keep the second detail set Rs4 in step. RsOp4 guards
            ' against opening it twice.
            If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
                ExpTableStru.MTN = "Y"
                Me.Text = " *********  系統開啟檔案 [A] ************"
                If ProSinMdl01.RsOp4 <> "Y" Then Call OpenRs4()
            End If

            ' The weight, measure and package totals are cleared before the passes, so nothing
            ' carries over from an earlier batch.
            TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
            ' ODBGN stays "Y" unless the first pass has to switch Rs3 to another order; after the
            ' loop it decides whether Rs3 must be reopened on the batch's own order.
            ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()    '資料庫更新維護 
                ' Walking Rs1 in PIODNB index order keeps rows of the same order together. Rs3 is
                ' then reopened only when the order number changes, not on every row.
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do While Rs1.EOF <> True
                    Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        If ProSinMdl01.GoVer = "SIN" Then
                            DEPTCODE = "0"
                        Else
                            ' A blank or null OTR5 is filled with the chosen department and
                            ' written back to the row, so the second pass reads the same code from
                            ' OTR5 and picks the same directory.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = ProSinMdl01.DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If
                        ' PK1 and PK2 give a carton range, and SQ is the quantity per carton. For
                        ' example, PK1=3, PK2=7 and SQ=12 give Q=(7-3+1)*12=60, and S2 is set to
                        ' "-" to mark the range. With no PK2, or PK2 of zero, Q is just SQ.
                        ' AndAlso keeps a null PK2 out of the comparison.
                        If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Update()
                        Else
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            Rs1.Update()
                        End If
                        ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                        ' RCN is the line number of the order detail that this packing row ships;
                        ' it is the key used for every Seek on Rs3 below.
                        PiRec = Rs1.Fields("RCN").Value

                        ' The trimmed department code picks the data directory: "1" to "10" map to
                        ' DistDir1 to DistDir10. Anything else, including the "0" forced for the
                        ' SIN version, falls back to DistDir. For example, OTR5 " 3 " trims to "3"
                        ' and selects DistDir3.
                        If Trim(DEPTCODE) = "2" Then
                            DEPTDIR = ProSinMdl01.DistDir2
                        ElseIf Trim(DEPTCODE) = "3" Then
                            DEPTDIR = ProSinMdl01.DistDir3
                        ElseIf Trim(DEPTCODE) = "4" Then
                            DEPTDIR = ProSinMdl01.DistDir4
                        ElseIf Trim(DEPTCODE) = "5" Then
                            DEPTDIR = ProSinMdl01.DistDir5
                        ElseIf Trim(DEPTCODE) = "6" Then
                            DEPTDIR = ProSinMdl01.DistDir6
                        ElseIf Trim(DEPTCODE) = "7" Then
                            DEPTDIR = ProSinMdl01.DistDir7
                        ElseIf Trim(DEPTCODE) = "8" Then
                            DEPTDIR = ProSinMdl01.DistDir8
                        ElseIf Trim(DEPTCODE) = "9" Then
                            DEPTDIR = ProSinMdl01.DistDir9
                        ElseIf Trim(DEPTCODE) = "10" Then
                            DEPTDIR = ProSinMdl01.DistDir10
                        ElseIf Trim(DEPTCODE) = "1" Then
                            DEPTDIR = ProSinMdl01.DistDir1
                        Else
                            DEPTDIR = ProSinMdl01.DistDir
                        End If

                        ' OPINO2 holds the order number Rs3 was last opened for in this pass. A
                        ' new order number, or a department directory other than OldPiDir,
                        ' triggers a reopen and sets ODBGN to "N" so the batch's own order is
                        ' restored after the loop.
                        If Trim(ExpTableStru.PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(ExpTableStru.PINO)
                            ODBGN = "N"
                            If ProSinMdl01.RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                ProSinMdl01.RsOp3 = "N"
                                Call OpenRs3()
                            End If
                        End If
                        '-------- 第三個資料庫開啟 ------------
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        ' The lookup is by RCN alone, within whichever order file Rs3 currently
                        ' has open. A miss leaves Rs3 at EOF.
                        Rs3.Seek(PiRec, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF <> True Then
                            ' This pass only clears. The shipped quantity and packing number of
                            ' each line this batch touches are zeroed, so the second pass can
                            ' rebuild them by adding without counting the same cartons twice.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            VOTP1 = "N"
                            ' The fifteen PK01..PK15 columns hold packing numbers, each paired
                            ' with the BQ column of the same number. Only the slot already holding
                            ' this packing number has its quantity zeroed. Setting dr to 16 ends
                            ' the For loop at that first match.
                            For dr As Integer = 1 To 15
                                OTEXPN = "PK" + Format(dr, "00")
                                ProSinMdl01.BB = "BQ" + Format(dr, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                        VOTP1 = "Y"
                                        Rs3.Fields(ProSinMdl01.BB).Value = 0
                                        dr = 16
                                    End If
                                End If
                            Next

                            Rs3.Update()
                            ' The matching Rs4 line, keyed by order number plus line number, has
                            ' its shipped quantity zeroed too, for the same rebuild in the second
                            ' pass.
                            If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
                                Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), PiRec}, ADODB.SeekEnum.adSeekFirstEQ)
                                If Rs4.EOF <> True Then
                                    Rs4.Fields("PSHQTY").Value = 0
                                    Rs4.Update()
                                End If
                            End If
                        ElseIf PiRec > Rs3.RecordCount Then         '裝箱單明細檔有資料, 而  PKINV 相對應的項次卻沒有
                            MsgBox("裝箱單第  " & ProSinMdl01.DD & "   筆有錯誤 !!!!  訂單  " & ExpTableStru.PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            ProSinMdl01.EE1 = "STOP"
                            PiRec = 0
                            Exit Do
                        Else
                            ' An RCN within range but not found leaves the row unmatched. PiRec is
                            ' zeroed, so the field copy below is skipped and the loop moves on.
                            PiRec = 0
                        End If

                        ' PINO cannot be blank inside this branch, so this test passes only when
                        ' the seek found a line and PiRec is still non-zero.
                        If Trim(ExpTableStru.PINO) <> "" And PiRec <> 0 Then

                            ' The packing row receives the order line's identifying numbers,
                            ' brand, models, year, the four groups of ten description fields,
                            ' units, factory and the QUP, UPCBC and UPINV prices, overwriting
                            ' whatever the row held.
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
                ' A STOP from the first pass closes every recordset and returns to EXPALL before
                ' any quantity is added back. The affected lines are left with the zeroed
                ' quantities written above.
                If ProSinMdl01.EE1 = "STOP" Then
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                    Exit Sub
                End If
                ' If the first pass switched Rs3 to another order, it is reopened here. PINO is
                ' set back to OPINO and NewPiDir to OldPiDir before OpenRs3, the same order of
                ' steps used by every reopen in this method.
                If ODBGN = "N" Then
                    If ProSinMdl01.RsOp3 = "Y" Then
                        Rs3.Close()
                        Conn3.Close()
                        ProSinMdl01.RsOp3 = "N"
                    End If
                    ODBGN = "Y"
                    ExpTableStru.PINO = Trim(ExpTableStru.OPINO)
                    NewPiDir = OldPiDir
                    Call OpenRs3()
                End If


                ' Second pass: the quantities zeroed above are added back, one packing row at a
                ' time.
                Rs1.MoveFirst()
                Do While Rs1.EOF <> True
                    Me.Text = " ***********************************  系統開啟檔案 [A-1] ************"
                    ' A null Q is stored as 0 so the additions below never involve DBNull. TEMPQ
                    ' carries the row's quantity into the Rs3 and Rs4 updates.
                    If IsDBNull(Rs1.Fields("Q").Value) Then Rs1.Fields("Q").Value = 0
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
                            ' Department and directory are resolved exactly as in the first pass;
                            ' OTR5 was already written there, so the stored code is normally used.
                            If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = ProSinMdl01.DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                        End If
                        ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value

                        If Trim(DEPTCODE) = "2" Then
                            DEPTDIR = ProSinMdl01.DistDir2
                        ElseIf Trim(DEPTCODE) = "3" Then
                            DEPTDIR = ProSinMdl01.DistDir3
                        ElseIf Trim(DEPTCODE) = "4" Then
                            DEPTDIR = ProSinMdl01.DistDir4
                        ElseIf Trim(DEPTCODE) = "5" Then
                            DEPTDIR = ProSinMdl01.DistDir5
                        ElseIf Trim(DEPTCODE) = "6" Then
                            DEPTDIR = ProSinMdl01.DistDir6
                        ElseIf Trim(DEPTCODE) = "7" Then
                            DEPTDIR = ProSinMdl01.DistDir7
                        ElseIf Trim(DEPTCODE) = "8" Then
                            DEPTDIR = ProSinMdl01.DistDir8
                        ElseIf Trim(DEPTCODE) = "9" Then
                            DEPTDIR = ProSinMdl01.DistDir9
                        ElseIf Trim(DEPTCODE) = "10" Then
                            DEPTDIR = ProSinMdl01.DistDir10
                        ElseIf Trim(DEPTCODE) = "1" Then
                            DEPTDIR = ProSinMdl01.DistDir1
                        Else
                            DEPTDIR = ProSinMdl01.DistDir
                        End If

                        ' In this pass the reopen is tracked through ExpTableStru.OPINO rather
                        ' than OPINO2. Unlike the first pass, OpenRs3 is called here even when Rs3
                        ' was not marked open.
                        If Trim(ExpTableStru.PINO) <> Trim(ExpTableStru.OPINO) Or OldPiDir <> DEPTDIR Then
                            ODBGN = "Y"
                            NewPiDir = DEPTDIR
                            ExpTableStru.OPINO = Trim(ExpTableStru.PINO)
                            If ProSinMdl01.RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                ProSinMdl01.RsOp3 = "N"
                            End If
                            Call OpenRs3()
                        End If
                        '-------- 第三個資料庫開啟 ------------
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        ' Only order lines found by RCN are updated. A row whose line is missing
                        ' changes neither Rs3 nor Rs4.
                        Rs3.Seek(PiRec, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF <> True Then


                            ' Quantities accumulate per order line. For example, two packing rows
                            ' with Q 60 and 24 for the same RCN take PSHQTY from 0 to 60 and then
                            ' to 84. The line also records the packing number, its own line number
                            ' in SRCN, and the order number.
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                            Rs3.Fields("PKNO").Value = ExpTableStru.PKNO
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(ExpTableStru.PINO)
                            Rs3.Update()
                            VOTP1 = "N"
                            ' When Para is "CMB", the slot bookkeeping and the TSHQTY total are
                            ' skipped, and only PSHQTY and the fields just written change.
                            If Not ProSinMdl01.Para = "CMB" Then
                                For dr As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(dr, "00")
                                    ProSinMdl01.BB = "BQ" + Format(dr, "00")
                                    ' The slots are scanned from PK01. A slot already holding this
                                    ' packing number gets the line's running PSHQTY. Otherwise the
                                    ' first empty slot reached before any match is claimed for it.
                                    ' For example, with PK01="P1", PK02="P7", PK03 empty and PKNO
                                    ' "P9", PK03 becomes "P9" and BQ03 takes PSHQTY.
                                    If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                            VOTP1 = "Y"
                                            Rs3.Fields(ProSinMdl01.BB).Value = Rs3.Fields("PSHQTY").Value
                                            dr = 16
                                        End If
                                    Else
                                        If VOTP1 = "N" Then
                                            Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO
                                            Rs3.Fields(ProSinMdl01.BB).Value = Rs3.Fields("PSHQTY").Value
                                            dr = 16
                                        End If
                                    End If
                                Next
                                ' TSHQTY is recomputed as the sum of all fifteen BQ slots after
                                ' each row, so it always covers every packing number recorded on
                                ' the line, not just this batch.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value +
                            Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value +
                            Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value +
                            Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value +
                            Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value +
                            Rs3.Fields("BQ15").Value

                                Rs3.Update()
                            End If

                            ' For CAC and PAY, VOTP1 is reused as a three-way result: "Y" means
                            ' the Rs4 line was found and increased, "N" means it must be appended
                            ' below, and "X" means the packing row has no line number and Rs4 is
                            ' left alone.
                            If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        ' Rs4 is requeried before each keyed seek on order number
                                        ' and line number. A found line gets this row's quantity
                                        ' added to its PSHQTY.
                                        Rs4.Requery()
                                        Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), PiRec}, ADODB.SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF <> True Then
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
                                    VOTP1 = "N"
                                End If
                                If VOTP1 = "N" Then
                                    ' A missing Rs4 line is built from the current Rs3 line. Its
                                    ' ITMREC is one past Rs4's current count, so with 8 rows the
                                    ' new one gets 9.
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
                                    ' The new line starts with only this row's quantity, not the
                                    ' accumulated PSHQTY of the Rs3 line. Later rows for the same
                                    ' line are then added through the seek branch above.
                                    Rs4.Fields("PSHQTY").Value = TEMPQ
                                    Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                    Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                    Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                    Rs4.Fields("PINO").Value = ExpTableStru.PINO
                                    Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                    Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                    Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                    Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                    Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                    Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                    Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                    ' The department code resolved for this packing row is stored
                                    ' on the new line in OTR5.
                                    Rs4.Fields("OTR5").Value = DEPTCODE

                                    ' Any field still null after the copy is filled before Update:
                                    ' adVarWChar fields get an empty string and every other type
                                    ' gets 0.
                                    For i1 As Integer = 0 To Rs4.Fields.Count - 1
                                        If IsDBNull(Rs4.Fields(i1).Value) Then
                                            If Rs4.Fields(i1).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(i1).Value = ""
                                            Else
                                                Rs4.Fields(i1).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs4.Update()
                                End If
                            End If
                        End If
                    Else
                        ' A packing row with no order number clears PINO and PiRec, so no values
                        ' from the previous row carry into the next.
                        ExpTableStru.PINO = ""
                        PiRec = 0
                    End If

                    Me.Text = " *********  系統開啟檔案 [1] ************"
                    Rs1.MoveNext()
                Loop
                ' Both passes overwrote PINO with each row's order number; PPINO puts the batch's
                ' own order number back before the directories are set and AcntCac runs.
                ExpTableStru.PINO = Trim(ExpTableStru.PPINO)
                ' The OPERATE and SHIPPING paths, with their PI-FILE and PKG-FILE subfolders, are
                ' built under DistDir and set before AcntCac is called.
                ProSinMdl01.OperDir = ProSinMdl01.DistDir & "OPERATE\"    'OPERATE 出囗总資料 !!!
                ExpTableStru.PkDir = ProSinMdl01.DistDir & "SHIPPING\"   'SHIPPING 出囗总資料 !!!
                ProSinMdl01.OPIDIR = ProSinMdl01.DistDir & "OPERATE\PI-FILE\"
                ProSinMdl01.OPKDIR = ProSinMdl01.DistDir & "SHIPPING\PKG-FILE\"  '包裝內容的包裝資料 !!
                Call AcntCac()
            Else
                ' Zero rows already returned at the top, so this branch is reached only for a
                ' negative count, such as the -1 that ADO reports when it cannot count a
                ' recordset's rows.
                MsgBox("此批沒有出任何貨 !!!!")
                Call CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
        Else     '由裝箱單產生的 不必檢查 -----PKINV 由裝箱單產生的 !! 2005/12/9
            ' For ADVFA, no reconciliation is done; the form is closed and EXPALL shown only when
            ' the row count is not positive.
            If Rs1.RecordCount > 0 Then
            Else
                MsgBox("此批沒有出任何貨 !!!!")
                Call CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
        End If

    End Sub

End Class
