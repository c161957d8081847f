' Reconciles one packing list with the order item records it points to, in two passes over Rs1
' ordered by PIODNB. The first pass recomputes each line's quantity, totals and carton count from
' its PK1–PK2 range. It also clears the item's shipped quantity for packing number PKNO and copies
' the item's descriptive fields onto the line. The second pass adds each line's quantity back onto
' the item in Rs3, sums the packing totals and per-unit quantities in Rs8, and for the listed
' PRTFORM codes keeps one Rs4 record per item. Rs3 is closed and reopened only when the order
' number or department directory changes; OPINO2 tracks this in pass one and OPINO in pass two.
' Afterwards the Rs4 amounts are summed and price mismatches are checked before PkInvPrtKind runs,
' unless CC was set to "STOP" or the user cancels, in which case the form closes.
Imports ADODB
Imports Microsoft.Office.Interop
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports System.IO
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form
#Region "盤點變成完成   PkInvChkAllold2()"
    ''' <summary>
    ''' Takes no arguments and returns nothing; everything it needs comes from shared fields. It
    ''' reads Trec, PKNO, PRTFORM, PIQT, CaseType, GoVer, DptChoose, FRTCAC, MDCI, OPINO, OldPiDir,
    ''' PPINO and the DistDir paths, so these must hold this run's values before the call.
    ''' </summary>
    Public Sub PkInvChkAllold2()

        Dim I As Integer
        ' Resets the eighteen boxes Text40 to Text417. The string indexer of Controls only
        ' searches direct children and returns Nothing for an unknown name, so each of these names
        ' must be a direct child of the form or setting .Text throws.
        For I = 0 To 17
            Controls("Text4" & CStr(I)).Text = "0"
        Next

        ' Rs6 supplies CUNIT for a UNIT during pass one, and Rs8 gathers per-unit totals in pass
        ' two. Both must be open before either loop starts.
        OpenRs6()
        OpenRs8()
        ' CC is the abort flag tested after pass one. It is cleared here so a "STOP" left from an
        ' earlier run cannot end this one.
        CC = ""
        OpenRs3()
        '系統到 TABLE PIODDTL 裡面去找值資料
        ShowProgressBar()
        ' The form caption doubles as a status line, and it is rewritten as each table is touched.
        Text = " *****************  系統開啟檔案 [3] ********************"
        ' This list of PRTFORM codes appears three times in the method: here, in pass two and
        ' before the amount check. Rs4 is opened only for these codes, and it is used only under
        ' the same test, so adding or removing a code means changing all three copies.
        If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" _
           Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" _
           Or PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            MTN = "Y"
            Text = " *********  系統開啟檔案 [4] ************"
            OpenRs4()
        End If
        ' The four packing totals start from zero and are only added to in pass two, so they hold
        ' this run's sums when PkInvPrtKind is called.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' ODBGN becomes "N" once pass one has switched Rs3 to another order. After pass one, that
        ' value tells the code to reopen the order recorded in OPINO before pass two begins.
        ODBGN = "Y"
        ' A zero Trec skips both passes and shows the "nothing shipped" message at the end. The
        ' guard also keeps Trec from being used as a divisor in the progress calculation.
        If Trec > 0 Then
            ' Requery picks up rows written since Rs1 was opened. Setting Index to PIODNB orders
            ' the rows by order number, which groups lines of one order together so Rs3 is
            ' reopened once per order rather than once per line.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            NowRec = 1
            Do While Not Rs1.EOF
                '	完成百分比=目前的資料筆數/總資料筆數 , 最後並乘 100 轉成百分比
                ProgressBar1.Value = NowRec / Trec * 100
                LabelBar.Text = "步驟 (1) 資料庫共有 " & CStr(Trec) & " 筆資料, " & vbCrLf & "做到 第 " & CStr(NowRec) & " 筆. 完成 " & CStr(ProgressBar1.Value) & "%"
                ' DD keeps this line's ITMREC so the error message for a bad item reference can
                ' name the line.
                DD = Rs1.Fields("ITMREC").Value
                ' Only lines that carry an order number and are not marked "*" in OTR1 are linked
                ' to an item in pass one. Unlinked lines are passed over here, but pass two still
                ' counts them in the totals.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then
                    '計算 輸出數量 及 淨重量  及   毛重量	   則是SIN, HKS 的料.
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                    End If

                    ' A positive PK2 means the line covers cartons PK1 through PK2, so the count
                    ' is PK2 − PK1 + 1. For example, PK1 5 and PK2 8 give 4 cartons; with SQ 12
                    ' and NW 2.5 this yields Q 48, TNW 10 and CTN1 4. S2 is set to "-" to mark the
                    ' line as a range.
                    If Not IsDBNull(Rs1.Fields("PK2")) And Rs1.Fields("PK2").Value > 0 Then
                        Rs1.Fields("S2").Value = "-"
                        Rs1.Fields("Q").Value = ((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Math.Round(((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Rs1.Fields("NW").Value, 2)
                        Rs1.Fields("TGW").Value = Math.Round(((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Rs1.Fields("GW").Value, 2)
                        ' FRTCAC "2" keeps MEA to four decimals both before and after multiplying;
                        ' any other value keeps two. For 4 cartons of MEA 0.12345 this gives 0.494
                        ' with "2" and 0.48 otherwise.
                        If FRTCAC = "2" Then
                            Rs1.Fields("TMEA").Value = Math.Round(((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If

                        Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                        Rs1.Update()
                    Else
                        ' Without a range, the line's per-carton values are copied across as its
                        ' totals. CTN1 then records one carton when PK1 is positive and none
                        ' otherwise, which matches how pass two counts TTPKG.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                        If Not IsDBNull(Rs1.Fields("PK1")) And Rs1.Fields("PK1").Value > 0 Then
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                        Rs1.Update()
                    End If

                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    ' RCN is the ITMREC of the line's item in the order table; it is the key that
                    ' Rs3 is searched on below.
                    PiRec = Rs1.Fields("RCN").Value
                    ' Department codes "1" to "10" choose DistDir1 to DistDir10. Any other value,
                    ' including "0" and an empty string, falls back to DistDir.
                    If (Trim(DEPTCODE) = "2") Then
                        DEPTDIR = DistDir2
                    ElseIf (Trim(DEPTCODE) = "3") Then
                        DEPTDIR = DistDir3
                    ElseIf (Trim(DEPTCODE) = "4") Then
                        DEPTDIR = DistDir4
                    ElseIf (Trim(DEPTCODE) = "5") Then
                        DEPTDIR = DistDir5
                    ElseIf (Trim(DEPTCODE) = "6") Then
                        DEPTDIR = DistDir6
                    ElseIf (Trim(DEPTCODE) = "7") Then
                        DEPTDIR = DistDir7
                    ElseIf (Trim(DEPTCODE) = "8") Then
                        DEPTDIR = DistDir8
                    ElseIf (Trim(DEPTCODE) = "9") Then
                        DEPTDIR = DistDir9
                    ElseIf (Trim(DEPTCODE) = "10") Then
                        DEPTDIR = DistDir10
                    ElseIf (Trim(DEPTCODE) = "1") Then
                        DEPTDIR = DistDir1
                    Else
                        DEPTDIR = DistDir
                    End If
                    '把置入元件 table(Invoice table ) 與 數量 forms 關起來有兩個原因   
                    '1 是PI資料庫太大, 2 是因為會有同時下二個系統時產生 錯誤中斷 .  
                    If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ODBGN = "N"
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                        OpenRs3()
                    End If
                    ' After the requery the seek positions on the item whose ITMREC equals RCN.
                    ' EOF afterwards means the order holds no such item.
                    Rs3.Requery()
                    Rs3.Index = "ITMREC"
                    Rs3.Seek(PiRec)
                    If Not Rs3.EOF Then
                        ' Clearing PSHQTY and PKNO for every linked item before pass two re-adds
                        ' each line means a repeat run for the same packing list rebuilds these
                        ' values rather than adding to them.
                        Rs3.Fields("PSHQTY").Value = 0
                        Rs3.Fields("PKNO").Value = ""
                        ' An item with a blank unit is given "PCS" with the matching CUNIT "PCE",
                        ' so the unit lookup and the Rs8 per-unit totals always have a key.
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        ' A zero UPBRANCH is filled from QUP, so later copies of the item to the
                        ' packing line and to Rs4 carry a price.
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If
                        ' Only for CaseType "RT", blank CBCNBR and CODENBR are filled from NBR and
                        ' PINBR before they are copied to the packing line.
                        If CaseType = "RT" Then
                            If Trim(Rs3.Fields("CBCNBR").Value) = "" Then
                                Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                            End If
                            If Trim(Rs3.Fields("CODENBR").Value) = "" Then
                                Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                            End If
                        End If

                        '    回寫PI資料庫, 表示有出貨數量, 因為不用PACKNUMBERSHEET 的方式來針對輸

                        Rs3.Update()
                        For I = 1 To 10
                            OTEXPN = "PK" & Format(I, "00")
                            BB = "BQ" & Format(I, "00")
                            If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO Then
                                    Rs3.Fields(BB).Value = 0
                                    I = 11
                                End If
                            End If
                        Next
                        Rs3.Update()
                        '-------   再用 forms 置入  Items 的暫存檔, 來取得第三張Forms的數值  ----

                        MU = Rs3.Fields("UNIT").Value
                        ' The unit table maps UNIT to CUNIT. When the unit is not listed, the item
                        ' keeps the CUNIT it already had.
                        Rs6.Requery()
                        Rs6.Index = "UNIT"
                        Rs6.Seek(MU)
                        If Not Rs6.EOF Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If

                        '---回寫第三張 forms 的數值 -  結束   -

                    Else
                        ' A missing item is fatal only when RCN points past the end of the order.
                        ' For example, RCN 35 in a 30-item order shows the message, sets CC to
                        ' "STOP" and leaves the loop. A missing RCN 12 in that order just clears
                        ' PiRec, so the line is not linked.
                        If (PiRec > Rs3.RecordCount) Then
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            CC = "STOP"
                            PiRec = 0
                            Exit Do
                        Else
                            PiRec = 0
                        End If
                    End If
                    ' The linked item's numbers, model, descriptions, unit and prices are copied
                    ' onto the packing line so the line shows what the order holds.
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
                        ' For "SKSPECIAL", UPBRANCH on the line is first filled from QUP only if
                        ' it is null or zero. When the item has a SASONBR, the line also takes the
                        ' item's SASONBR, SDES1, SDES2 and UPBRANCH, overwriting the value just
                        ' set. A null SASONBR blanks those three fields instead.
                        If CaseType = "SKSPECIAL" Then
                            If IsDBNull(Rs1.Fields("UPBRANCH")) Or Rs1.Fields("UPBRANCH").Value = 0 Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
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
                    ' Runs for every line that passed the filter, whether or not an item was
                    ' linked, so the OTR5 and quantity changes are committed before moving on.
                    Rs1.Update()
                End If
                Rs1.MoveNext()
                NowRec = NowRec + 1
            Loop

            ' On "STOP", Rs1, Rs3 and Rs2 and their connections are closed and their RsOp flags
            ' set to "N" before the form closes and EXPALL is shown, so nothing is printed. Rs2 is
            ' not opened in this method, so it must already be open when this path runs.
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
                '開 3. 4.5 ITEMS TABLE
                If ODBGN = "N" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    ODBGN = "Y"
                    PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If
                '整理 PIODDTL 的資料
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                NowRec = 1
                Do While Not Rs1.EOF
                    '	完成百分比=目前的資料筆數/總資料筆數 , 最後並乘 100 轉成百分比
                    ProgressBar1.Value = NowRec / Trec * 100
                    LabelBar.Text = "步驟 (2) 資料庫共有 " & CStr(Trec) & " 筆資料, " & vbCrLf & "做到 第 " & CStr(NowRec) & " 筆. 完成 " & CStr(ProgressBar1.Value) & "%"

                    ' Every line not marked "*" counts toward the totals and the per-unit sums,
                    ' even without an order number; only lines with one go on to update an item.
                    If Rs1.Fields("OTR1").Value <> "*" Then
                        '看料是轉出貨 或只是預出貨 .... 則是轉出貨計算 輸出數量 及 淨重量  及   毛重量	   則是SIN, HKS 的料.
                        If Rs1.Fields("Q").Value <> 0 Then
                            TEMPQ = Rs1.Fields("Q").Value
                        Else
                            TEMPQ = 0
                        End If
                        '   計算 總淨重量  
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        '    計算 毛重量
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        '    計算 才積 
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If
                        '  計算 總件數
                        If (Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0) Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        ElseIf Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                        End If

                        ' Quantities are summed per unit in Rs8. A unit seen for the first time is
                        ' added with ITMREC set to the record count plus one and its CUNIT taken
                        ' from the line. For example, lines of 48 PCS, 10 SET and 12 PCS leave PCS
                        ' at 60 and SET at 10.
                        MU = Rs1.Fields("UNIT").Value
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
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

                        '		計算件數及淨重  及毛重
                        '	來自 PIODITEM 的資料
                        '	都是 PI 系列 的料
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                If IsDBNull(Rs1.Fields("OTR5")) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If
                            ' A blank OTR4 gives batch 0. The value is written to BATCH only when
                            ' a new Rs4 record is created.
                            If IsDBNull(Rs1.Fields("OTR4")) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields("OTR4").Value
                            End If
                            PINO = Trim(Rs1.Fields("PIODNB").Value)
                            PiRec = Rs1.Fields("RCN").Value
                            If (Trim(DEPTCODE) = "2") Then
                                DEPTDIR = DistDir2
                            ElseIf (Trim(DEPTCODE) = "3") Then
                                DEPTDIR = DistDir3
                            ElseIf (Trim(DEPTCODE) = "4") Then
                                DEPTDIR = DistDir4
                            ElseIf (Trim(DEPTCODE) = "5") Then
                                DEPTDIR = DistDir5
                            ElseIf (Trim(DEPTCODE) = "6") Then
                                DEPTDIR = DistDir6
                            ElseIf (Trim(DEPTCODE) = "7") Then
                                DEPTDIR = DistDir7
                            ElseIf (Trim(DEPTCODE) = "8") Then
                                DEPTDIR = DistDir8
                            ElseIf (Trim(DEPTCODE) = "9") Then
                                DEPTDIR = DistDir9
                            ElseIf (Trim(DEPTCODE) = "10") Then
                                DEPTDIR = DistDir10
                            ElseIf (Trim(DEPTCODE) = "1") Then
                                DEPTDIR = DistDir1
                            Else
                                DEPTDIR = DistDir
                            End If
                            ' Same switching rule as pass one, but tracked through OPINO. ODBGN is
                            ' set back to "Y" because the table now open is the one pass two
                            ' needs.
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
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Not Rs3.EOF Then
                                ' Adds this line's quantity to PSHQTY, which pass one set to zero,
                                ' and stamps the item with PKNO, SRCN and PINO. The SRCN and PINO
                                ' values form the key that the Rs4 search below looks up.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                Rs3.Fields("PKNO").Value = Trim(PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(PINO)
                                If Rs3.Fields("UPBRANCH").Value = 0 Then
                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If
                                Rs3.Update()
                                If PIQT <> "CMB" Then '當合併出貨時,不須回寫此欄位
                                    ' The scan stops at the first slot that is empty or holds
                                    ' PKNO. For example, with PK01 "A"/BQ01 20, an empty PK02,
                                    ' PKNO "B" and TEMPQ 5, PK02 becomes "B" with BQ02 5. If all
                                    ' ten slots hold other numbers, the quantity goes into no
                                    ' slot.
                                    For I = 1 To 10
                                        OTEXPN = "PK" & Format(I, "00")
                                        BB = "BQ" & Format(I, "00")
                                        If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                I = 11
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            I = 11
                                        End If
                                    Next
                                    ' TSHQTY is recalculated as the sum of all ten slot
                                    ' quantities, so in the example above it becomes 25.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                    Rs3.Update()
                                End If
                                ' Rs4 is open only for these codes, which is why every Rs4 step
                                ' sits behind this same list.
                                If (PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" _
                                   Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" _
                                   Or PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI") Then
                                    '建原出貨數量檔
                                    If Trec > 0 Then  ' Rec is 資料庫內的資料筆數1200 .... 當下是數 第20筆資料...
                                        ' VOTP1 records the outcome of the search. "Y" means the
                                        ' item's record was found and its PSHQTY increased, "N"
                                        ' means a new record must be created, and "X" means RCN
                                        ' was zero so Rs4 is left alone.
                                        AA = Rs1.Fields("ITMREC").Value  '數到 No. 20  時  AA=20 , Rec=1200
                                        If Rs1.Fields("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            Rs4.Index = "PINOSRCN"
                                            ' PINOSRCN is a two-part index, so Seek takes an array
                                            ' of the trimmed order number and the item's RCN.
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
                                        VOTP1 = "Y"
                                    End If
                                    If VOTP1 = "N" Then
                                        ' Every field of the new record is first set to an empty
                                        ' string if it is adVarWChar and to 0 otherwise, so no
                                        ' field is left null. The record is saved once with its
                                        ' ITMREC and saved again after the copy below.
                                        Rs4.AddNew()
                                        For I = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(I).Value = ""
                                            Else
                                                Rs4.Fields(I).Value = 0
                                            End If
                                        Next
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
                                        ' For "RT", CCDE comes from the packing line's HSCODE and
                                        ' NCMNBR is copied from the item; any other case takes
                                        ' CCDE from the item.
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
                                        ' A new record starts with this line's quantity. Later
                                        ' lines that point to the same item find the record by
                                        ' order and RCN and add to PSHQTY instead of creating a
                                        ' duplicate.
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
                                ' Clearing PINO and PiRec when the seek misses, or when the line
                                ' has no order number, stops the field copy below from reading a
                                ' position Rs3 did not reach.
                                PINO = ""
                                PiRec = 0
                            End If
                        Else
                            PINO = ""
                            PiRec = 0
                        End If

                        Text = " *********  系統開啟檔案 [4] ************"

                        ' Same copy as in pass one, except UPBRANCH is filled from QUP only when
                        ' it is null and there is no "SKSPECIAL" branch.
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
                            If IsDBNull(Rs1.Fields("UPBRANCH")) Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                        End If
                        ' Both branches advance Rs1 and NowRec, so lines marked "*" are passed
                        ' over without being updated.
                        Rs1.Update()
                        Rs1.MoveNext()
                        NowRec = NowRec + 1
                    Else
                        Rs1.MoveNext()
                        NowRec = NowRec + 1
                    End If
                Loop

                ' PINO is set back from PPINO, because the passes above left it holding the order
                ' number of the last line.
                PINO = Trim(PPINO)

                ' These four folders are always built from DistDir, whatever department the lines
                ' used.
                OperDir = DistDir + "OPERATE\"
                PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"
                If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" _
                   Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" _
                   Or PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                    ' The amounts are recalculated over every record in Rs4. PSETRTN starts empty
                    ' and becomes "Y" only if the check below finds a price mismatch.
                    PSETRTN = ""
                    TAMT = 0
                    TAMTINV = 0
                    TAMTCBC = 0
                    TAMTUDR = 0

                    Rs4.MoveFirst()
                    Do While Not Rs4.EOF
                        ' MDCI sets how many decimals a unit price keeps before it is multiplied
                        ' by PSHQTY: "4" keeps four, "3" three, "1" one, anything else two. For
                        ' example, QUP 1.23456 and PSHQTY 100 give 123.46, 123.457, 120 and 123
                        ' respectively.
                        If MDCI = "4" Then
                            TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)

                            TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)

                        ElseIf MDCI = "3" Then
                            TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                        ElseIf MDCI = "1" Then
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
                    Loop
                    ' Looks for any record whose UPINV or UPCBC differs from QUP. MoveLast
                    ' followed by MoveNext reaches EOF, so the loop ends at the first mismatch.
                    Rs4.MoveFirst()
                    Do While Not Rs4.EOF
                        If Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value Or Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value Then
                            PSETRTN = "Y"
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveNext()
                        End If
                    Loop
                    ' On a mismatch the user chooses. Yes continues to PkInvPrtKind, except for
                    ' "PIPFT" and "PRCADJ", which do nothing further here. No closes the
                    ' connections and the form, and for any PIQT other than "CMB" it sets Cmd0Trn
                    ' to "2" and shows EXPALL.
                    If PSETRTN = "Y" Then
                        MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.Yes Then
                            If PRTFORM = "PIPFT" Then
                            ElseIf PRTFORM = "PRCADJ" Then
                            Else
                                PkInvPrtKind()
                            End If
                        Else
                            '20040503 Added
                            CloseRsConn()
                            Me.Close()
                            If PIQT = "CMB" Then
                            Else
                                Cmd0Trn = "2"
                                Me.Close()
                                EXPALL.Show()
                            End If
                            '20040503 Added
                        End If
                    Else

                        ' With no mismatch the same print rule applies: every listed code except
                        ' "PIPFT" and "PRCADJ" goes on to PkInvPrtKind.
                        If PRTFORM = "PIPFT" Then
                        ElseIf PRTFORM = "PRCADJ" Then
                        Else
                            PkInvPrtKind()
                        End If
                    End If
                Else
                    ' PRTFORM codes outside the list skip the Rs4 amount sums and the price check,
                    ' and go straight to the print rule.
                    PSETRTN = ""
                    If PRTFORM = "PIPFT" Then
                    ElseIf PRTFORM = "PRCADJ" Then
                    Else
                        PkInvPrtKind()
                    End If
                End If
            End If
        Else
            ' Reached only when Trec is zero. The message is shown and the form closes the same
            ' way as a No answer, with the same "CMB" exception for returning to EXPALL.
            MsgBox("此批沒有出任何貨 !!!!")
            CloseRsConn()
            Me.Close()
            If PIQT = "CMB" Then
            Else
                Cmd0Trn = "2"
                Me.Close()
                EXPALL.Show()
            End If

        End If
    End Sub
#End Region

End Class
