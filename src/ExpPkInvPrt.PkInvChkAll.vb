' Recomputes a shipment's packing lines against their order lines, then builds the invoice lines
' before handing off to the print routine. PkInvChkAll walks the packing recordset Rs1 twice. The
' first pass derives carton counts, quantities and weights per line and clears the shipped
' quantity already booked on each linked order line in Rs3. The second pass totals weights and
' packages and books each line's quantity back onto Rs3, onto a per-unit summary in Rs8 and, for
' the listed print forms, onto the invoice recordset Rs4. Form-level recordsets, connections and
' ExpTableStru settings carry the state, and Rs3 is reopened whenever the order number or
' department directory changes; afterwards invoice amounts are summed, a price mismatch is offered
' for confirmation, and control passes to PkInvPrtKind or back to EXPALL.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two passes are needed because several packing lines can point to the same order line. Pass
    ''' one zeroes that order line's PSHQTY and the BQ slot for this packing number, so pass two can
    ''' add every line's quantity from a clean start. A packing line whose RCN lies beyond its
    ''' order's record count stops the whole run and closes the recordsets. An empty Rs1 shows a
    ''' message and closes the form.
    ''' </summary>
    Public Sub PkInvChkAll()
        Dim I As Integer
        Dim J As Integer
        ' Resets the 18 controls Text40 through Text417 to "0" before anything is computed; the
        ' names are built as "Text4" & I, so I = 10 gives "Text410".
        For I = 0 To 17
            Me.Controls("Text4" & I).Text = "0"
        Next
        ' Rs6 is read below to find the customs unit of each order line, and Rs8 receives the
        ' per-unit quantity summary in the second pass.
        Call OpenRs6()
        Call OpenRs8()

        ' CC is the stop flag. It becomes "STOP" only when a packing line points past the end of
        ' its order, and it is tested once the first pass has ended.
        CC = ""
        Call OpenRs3()
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Only these print forms use the invoice recordset Rs4. For them MTN is marked "Y" and Rs4
        ' is opened here, so the later Rs4 blocks, guarded by the same list of forms, can rely on
        ' it being open.
        If ExpTableStru.PRTFORM = "ORINGIN" Or ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" _
            Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
            Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
            Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
            Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Or ExpTableStru.PRTFORM = "PRCEXCEL" _
            Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
            Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" _
            Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "NCMPI" Then
            ExpTableStru.MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            Call OpenRs4()
        End If
        ' Running totals of net weight, gross weight, measurement and package count, filled only
        ' in the second pass.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' ODBGN stays "Y" while Rs3 still holds the order file it was opened with. The first pass
        ' sets it to "N" when it reopens Rs3 for another order, so that the original file is
        ' restored before the second pass.
        ODBGN = "Y"
        ' An empty packing recordset skips both passes and leads to the "nothing shipped" message
        ' at the end.
        If Rs1.RecordCount > 0 Then
            ' Ordering by the PIODNB index keeps the lines of one order next to each other, so Rs3
            ' is reopened once per change of order rather than once per line.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            While Rs1.EOF = False
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"

                ' DD keeps the packing line's ITMREC only for the error message shown when the
                ' line's order reference is bad.
                DD = Rs1.Fields("ITMREC").Value

                ' Pass one handles only lines that name an order and are not marked "*" in OTR1;
                ' every other line is passed over with MoveNext.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then
                    ' A line counts when it has a quantity or a package type. Lines with neither
                    ' are left unchanged but are still moved past.
                    If Rs1.Fields("Q").Value <> 0 Or Trim(Rs1.Fields("PKTYPE").Value) <> "" Then
                        ' The department code selects the directory the order file is read from,
                        ' and "SIN" forces "0", which falls to the default DistDir. In all other
                        ' cases a null or blank OTR5 is filled from DptChoose and saved on the
                        ' line, so later passes and runs reuse the same department.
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
                        ' When an end carton PK2 is present, the line covers cartons PK1 through
                        ' PK2 inclusive, and the per-carton SQ, NW, GW and MEA are multiplied by
                        ' that count. For example, PK1=3, PK2=7, SQ=12 and NW=1.5 give 5 cartons,
                        ' Q=60, TNW=7.5 and CTN1=5.
                        If Not IsDBNull(Rs1.Fields("PK2")) And Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                            Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                            ' FRTCAC "2" keeps measurement to four decimals, otherwise two. MEA
                            ' 0.12347 over 5 cartons gives 0.1235 × 5 = 0.6175 with "2", or 0.12 ×
                            ' 5 = 0.6 otherwise. The per-carton value is rounded before the
                            ' multiplication, so the total is always a multiple of the rounded
                            ' figure.
                            If ExpTableStru.FRTCAC = "2" Then
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                            Else
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                            End If
                            Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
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
                        ' The packing number and PKTRN are stamped only when THISPKNO is null or
                        ' blank, so a line already assigned to a packing keeps its existing
                        ' number.
                        If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                            Rs1.Fields("THISPKNO").Value = ExpTableStru.PKNO
                            Rs1.Fields("OTR4").Value = ExpTableStru.PKTRN
                        Else
                            If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                                Rs1.Fields("THISPKNO").Value = ExpTableStru.PKNO
                                Rs1.Fields("OTR4").Value = ExpTableStru.PKTRN
                            End If
                        End If
                        Rs1.Update()
                        ' PINO and PiRec identify the order and the order-line record (RCN) this
                        ' packing line refers to; they drive the Rs3 lookup below.
                        ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value

                        ' Maps department codes "1" to "10" to DistDir1 to DistDir10; any other
                        ' code, including "0", uses DistDir. The same ladder appears again in pass
                        ' two, and both must be changed together.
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

                        ' Rs3 is closed and reopened when the order number differs from the last
                        ' one seen in this pass (OPINO2), or when the department directory differs
                        ' from OldPiDir. NewPiDir and the order number are set before OpenRs3
                        ' runs. The connection is closed as well, except under GoVer "LOCAL" or
                        ' "AZURE".
                        If Trim(ExpTableStru.PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(ExpTableStru.PINO)
                            ODBGN = "N"
                            Rs3.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn3.Close()
                            End If
                            RsOp3 = "N"
                            Call OpenRs3()
                        End If
                        Me.Text = " *********  系統開啟檔案 [3] ************"
                        ' Rs3 is searched by ITMREC equal to the packing line's RCN; EOF after
                        ' Seek means that order line was not found.
                        Rs3.Requery()
                        Rs3.Index = "ITMREC"
                        Rs3.Seek(PiRec)
                        If Rs3.EOF = False Then
                            ' Clearing PSHQTY and PKNO is the reset half of the two-pass scheme.
                            ' Pass two adds each packing line's quantity back, so several lines
                            ' that share this order line sum correctly.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            ' A blank unit defaults to "PCS" with customs unit "PCE", and a
                            ' UPBRANCH of 0 falls back to QUP.
                            If Trim(Rs3.Fields("UNIT").Value) = "" Then
                                Rs3.Fields("UNIT").Value = "PCS"
                                Rs3.Fields("CUNIT").Value = "PCE"
                            End If
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            ' For CaseType "RT", a blank CBCNBR or CODENBR on the order line is
                            ' filled from NBR or PINBR.
                            If CaseType = "RT" Then
                                If Trim(Rs3.Fields("CBCNBR").Value) = "" Then
                                    Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                                End If
                                If Trim(Rs3.Fields("CODENBR").Value) = "" Then
                                    Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                                End If
                            End If
                            Rs3.Update()
                            ' Slots PK01..PK15 pair with quantities BQ01..BQ15. The slot holding
                            ' this packing number has its quantity zeroed so that pass two can
                            ' re-add it, and setting J to 16 ends the loop after the first match.
                            ' For example, PK03 equal to PKNO sets BQ03 to 0 and stops.
                            For J = 1 To 15
                                OTEXPN = "PK" & Format(J, "00")
                                BB = "BQ" & Format(J, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                        Rs3.Fields(BB).Value = 0
                                        J = 16
                                    End If
                                End If
                            Next J
                            Rs3.Update()
                            ' The customs unit is refreshed from the Rs6 unit table keyed by UNIT.
                            ' If the unit is not listed there, the CUNIT already on the order line
                            ' stays.
                            ExpTableStru.MU = Rs3.Fields("UNIT").Value
                            Rs6.Requery()
                            Rs6.Index = "UNIT"
                            Rs6.Seek(ExpTableStru.MU)
                            If Rs6.EOF = False Then
                                Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                                Rs3.Update()
                            End If
                            If ExpTableStru.PRTFORM = "ORINGIN" Or ExpTableStru.PRTFORM = "PIPFT" _
                            Or ExpTableStru.PRTFORM = "PRCADJ" _
                            Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                            Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
                            Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                            Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                            Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
                            Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                            End If
                        Else
                            ' A missing order line is fatal only when RCN lies beyond the order's
                            ' record count. For example, with a 12-record order, RCN 15 shows the
                            ' message naming packing line DD, sets CC to "STOP" and leaves the
                            ' loop. A missing RCN within range, such as 5, just sets PiRec to 0,
                            ' so nothing is copied back.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & ExpTableStru.PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                CC = "STOP"
                                PiRec = 0
                                Exit While
                            Else
                                PiRec = 0
                            End If
                        End If
                        ' Copies the order line's numbers, descriptions, units and prices onto the
                        ' packing line, so the packing data carries the order's current text.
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
                            Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                            Rs1.Fields("QUP").Value = Rs3.Fields("QUP").Value
                            Rs1.Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                            Rs1.Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                            ' For CaseType "HKS", UPBRANCH is taken from QUP when null or 0. If
                            ' the order line has a SASONBR, that number, its two descriptions and
                            ' UPBRANCH come from the order and override the line's values; a null
                            ' SASONBR blanks the three fields instead.
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs1.Fields("UPBRANCH")) Or Rs1.Fields("UPBRANCH").Value = 0 Then Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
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
                            ' A null CSREC2 on the order line becomes a blank string on the
                            ' packing line.
                            If Not IsDBNull(Rs3.Fields("CSREC2").Value) Then
                                Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                            Else
                                Rs1.Fields("CSREC2").Value = ""
                            End If

                        End If
                        ' This Update runs even when nothing was copied, so the quantity, weight
                        ' and carton changes made above are saved.
                        Rs1.Update()
                    End If
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            End While
            ' After a stop, Rs1, Rs3 and Rs2 are closed and flagged closed with RsOp "N" before
            ' CloseRsConn runs. The form then closes and EXPALL is shown, so no totals or invoice
            ' lines are produced.
            If CC = "STOP" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"

                Rs3.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn3.Close()
                End If
                RsOp3 = "N"

                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"

                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                ' If pass one switched Rs3 to another order, Rs3 is reopened for
                ' ExpTableStru.OPINO and OldPiDir, so that pass two's comparison against OPINO
                ' starts from the file originally opened.
                If ODBGN = "N" Then
                    Rs3.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn3.Close()
                    End If
                    RsOp3 = "N"
                    ODBGN = "Y"
                    ExpTableStru.PINO = Trim(ExpTableStru.OPINO)
                    NewPiDir = OldPiDir
                    Call OpenRs3()
                End If
                ' Pass two restarts from the first line in PIODNB order. It skips only lines
                ' marked "*" in OTR1, so lines without an order still add their weights and unit
                ' quantity.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                While Rs1.EOF = False
                    Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                    If Rs1.Fields("OTR1").Value <> "*" Then
                        If Rs1.Fields("Q").Value <> 0 Or Trim(Rs1.Fields("PKTYPE").Value) <> "" Then
                            ' TEMPQ is what this line contributes to the order line, the unit
                            ' summary and the invoice; lines with neither quantity nor package
                            ' type contribute 0.
                            TEMPQ = Rs1.Fields("Q").Value
                            If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                            If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                            If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                            ' Package count: a carton range adds PK2 - PK1 + 1, a single start
                            ' carton adds 1, and no carton adds nothing. For example, a line for
                            ' cartons 3-7 and a line for carton 4 alone give TTPKG 6.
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
                        ' Rs8 keeps one row per unit with the summed quantity. A unit not yet
                        ' listed gets a new row numbered RecordCount + 1, using this line's
                        ' customs unit.
                        ExpTableStru.MU = Rs1.Fields("UNIT").Value
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        Rs8.Seek(ExpTableStru.MU)
                        If Rs8.EOF = True Then
                            Rs8.AddNew()
                            Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                            Rs8.Fields("UNIT").Value = ExpTableStru.MU
                            Rs8.Fields("CUNIT").Value = Rs1.Fields("CUNIT").Value
                            Rs8.Fields("UNITQ").Value = TEMPQ
                            Rs8.Update()
                        Else
                            Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ
                            Rs8.Update()
                        End If
                        ' The department selection repeats pass one's, so a line whose OTR5 was
                        ' blank gets the same code. OTR4, the PKTRN stamped in pass one, becomes
                        ' the invoice batch SHPBTH, which is 0 when OTR4 is blank.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If GoVer = "SIN" Then
                                DEPTCODE = "0"
                            Else
                                If IsDBNull(Rs1.Fields("OTR5").Value) Or Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                    Rs1.Fields("OTR5").Value = DEPTCODE
                                    Rs1.Update()
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                            End If
                            If IsDBNull(Rs1.Fields("OTR4").Value) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields("OTR4").Value
                            End If
                            ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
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
                            ' Pass two tracks the current order in ExpTableStru.OPINO and reopens
                            ' Rs3 when the order or the directory changes, resetting ODBGN to "Y".
                            If Trim(ExpTableStru.PINO) <> Trim(ExpTableStru.OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR
                                ExpTableStru.OPINO = Trim(ExpTableStru.PINO)
                                Rs3.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                    Conn3.Close()
                                End If
                                RsOp3 = "N"
                                Call OpenRs3()
                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Rs3.EOF = False Then
                                ' Every null field on the order line is replaced with "" for
                                ' adVarWChar columns and 0 for all others, so the additions to
                                ' PSHQTY, the BQ slots and TSHQTY below never meet DBNull.
                                For J = 0 To Rs3.Fields.Count - 1
                                    If IsDBNull(Rs3.Fields(J).Value) Then
                                        If Rs3.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs3.Fields(J).Value = ""
                                        Else
                                            Rs3.Fields(J).Value = 0
                                        End If
                                        Rs3.Update()
                                    End If
                                Next
                                ' This is the accumulate half of the scheme: PSHQTY, reset in pass
                                ' one, grows by each line's TEMPQ, so two lines of 60 and 40 on
                                ' the same order line give 100. PKNO, SRCN and PINO record where
                                ' the quantity was shipped.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                Rs3.Fields("PKNO").Value = Trim(ExpTableStru.PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(ExpTableStru.PINO)
                                If Rs3.Fields("UPBRANCH").Value = 0 Then
                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If
                                Rs3.Update()

                                ' Combined ("CMB") runs skip the per-packing slots and TSHQTY.
                                If ExpTableStru.PIQT <> "CMB" Then
                                    ' Finds the slot for this packing number. A matching slot adds
                                    ' TEMPQ; otherwise the first empty slot is claimed with PKNO
                                    ' and TEMPQ. Filled slots holding other numbers are passed
                                    ' over, so if all 15 hold other numbers no slot changes.
                                    ' TSHQTY is then set to the sum of all 15 BQ values.
                                    For J = 1 To 15
                                        OTEXPN = "PK" & Format(J, "00")
                                        BB = "BQ" & Format(J, "00")
                                        If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                J = 16
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            J = 16
                                        End If
                                    Next J
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                    Rs3.Update()
                                End If

                                ' Invoice lines are kept only for these print forms, which match
                                ' the list that opened Rs4.
                                If ExpTableStru.PRTFORM = "ORINGIN" Or ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" _
                                Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                                Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
                                Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                                Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                                Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
                                Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                    ' VOTP1 records the outcome of the lookup on index PINOSRCN.
                                    ' It is "Y" when an invoice line for this order and RCN exists
                                    ' and its PSHQTY has just grown by TEMPQ. It is "N" when none
                                    ' exists and one must be added, and "X" when the packing line
                                    ' has RCN 0, so no invoice line is touched.
                                    If Rs1.RecordCount > 0 Then
                                        AA = Rs1.Fields("ITMREC").Value
                                        If Rs1.Fields("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            Rs4.Index = "PINOSRCN"
                                            Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), PiRec})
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
                                    Else
                                        VOTP1 = "Y"
                                    End If
                                    If VOTP1 = "N" Then
                                        ' A new invoice line first has every field set to "" or 0
                                        ' by column type and ITMREC set to RecordCount + 1, and is
                                        ' saved before the order line's data is copied in. Its
                                        ' PSHQTY starts at this line's TEMPQ, and later packing
                                        ' lines for the same order line add to it through the
                                        ' branch above.
                                        Rs4.AddNew()
                                        For J = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(J).Value = ""
                                            Else
                                                Rs4.Fields(J).Value = 0
                                            End If
                                        Next J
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
                                        ' For CaseType "RT", the customs code CCDE comes from the
                                        ' packing line's HSCODE, while every other case takes it
                                        ' from the order. NCMNBR is copied only for "RT" and
                                        ' "ELLEVAN".
                                        If CaseType = "RT" Then
                                            Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                            Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                        Else
                                            If CaseType = "ELLEVAN" Then
                                                Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                                Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                            Else
                                                Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                            End If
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
                                        Rs4.Fields("PSHQTY").Value = TEMPQ
                                        Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                        Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                        ' BATCH takes SHPBTH and OTR5 takes the department code
                                        ' derived above, rather than values from the order line.
                                        Rs4.Fields("BATCH").Value = SHPBTH
                                        Rs4.Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                                        Rs4.Fields("PINO").Value = ExpTableStru.PINO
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
                                        Rs4.Fields("CRUSD").Value = Rs3.Fields("CRUSD").Value
                                        Rs4.Fields("CSTDLR").Value = Rs3.Fields("CSTDLR").Value
                                        Rs4.Fields("CFTCBM").Value = Rs3.Fields("CFTCBM").Value
                                        Rs4.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                                        Rs4.Update()
                                    End If
                                End If
                            Else
                                ' A line whose order line is missing clears PINO and PiRec so
                                ' nothing is copied back below; lines without an order reference
                                ' do the same in the outer Else.
                                ExpTableStru.PINO = ""
                                PiRec = 0
                            End If
                        Else
                            ExpTableStru.PINO = ""
                            PiRec = 0
                        End If
                        ' The copy-back matches pass one's, except for UPBRANCH: a null value
                        ' becomes 0, and 0 takes QUP.
                        Me.Text = " *********  系統開啟檔案 [4] ************"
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
                            If Not IsDBNull(Rs1.Fields("UPBRANCH").Value) Then
                                If Rs1.Fields("UPBRANCH").Value = 0 Then Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            Else
                                Rs1.Fields("UPBRANCH").Value = 0
                            End If
                            Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                        End If
                        ' Saved for every line not marked "*", including the Rs8 and Rs3 changes
                        ' having been made first.
                        Rs1.Update()

                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                    End If
                End While
                ' After pass two, PINO is restored from PPINO, and the operate and shipping
                ' directories are rebuilt from DistDir.
                ExpTableStru.PINO = Trim(PPINO)
                OperDir = DistDir & "OPERATE\"
                ExpTableStru.PkDir = DistDir & "SHIPPING\"
                OPIDIR = DistDir & "OPERATE\PI-FILE\"
                OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
                If ExpTableStru.PRTFORM = "ORINGIN" Or ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PRCADJ" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" _
                    Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                    Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
                    Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                    Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                    Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" _
                    Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    ' Sums the amounts over all invoice lines. Each unit price is first formatted
                    ' to the number of decimals chosen by MDCI ("4" gives four, "3" three, "1"
                    ' one, anything else two), converted back with CDbl and multiplied by PSHQTY.
                    ' For example, QUP 1.23456 with MDCI "4" becomes 1.2346, and with PSHQTY 10
                    ' adds 12.346 to TAMT.
                    PSETRTN = ""
                    TAMT = 0
                    TAMTINV = 0
                    TAMTCBC = 0
                    TAMTUDR = 0
                    Rs4.MoveFirst()
                    While Rs4.EOF = False
                        If ExpTableStru.MDCI = "4" Then
                            TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                            TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                            TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                            TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        Else
                            If ExpTableStru.MDCI = "3" Then
                                TAMT = TAMT + CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                                TAMTINV = TAMTINV + CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                                TAMTCBC = TAMTCBC + CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                                TAMTUDR = TAMTUDR + CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            Else
                                If ExpTableStru.MDCI = "1" Then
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
                        Rs4.MoveNext()
                    End While
                    ' The price check stops at the first row whose UPINV or UPCBC differs from
                    ' QUP. MoveLast followed by MoveNext puts Rs4 at EOF, which ends the loop.
                    Rs4.MoveFirst()
                    While Rs4.EOF = False
                        If Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value Or Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value Then
                            PSETRTN = "Y"
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveNext()
                        End If
                    End While
                    ' When a difference is flagged, the user chooses Yes to continue or No to
                    ' stop. The PIPFT and PRCADJ forms never call PkInvPrtKind from here,
                    ' whichever answer is given.
                    If PSETRTN = "Y" Then
                        MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.Yes Then
                            If ExpTableStru.PRTFORM = "PIPFT" Then

                            Else
                                If ExpTableStru.PRTFORM = "PRCADJ" Then

                                Else
                                    Call PkInvPrtKind()
                                End If
                            End If
                        Else
                            ' On No, the recordsets and the form are closed. Unless PIQT is "CMB",
                            ' Cmd0Trn is set to "2" and EXPALL is shown.
                            Call CloseRsConn()
                            Me.Close()
                            If ExpTableStru.PIQT = "CMB" Then
                            Else
                                ExpTableStru.Cmd0Trn = "2"
                                Me.Close()
                                EXPALL.Show()
                            End If
                        End If
                    Else
                        If ExpTableStru.PRTFORM = "PIPFT" Then
                        Else
                            If ExpTableStru.PRTFORM = "PRCADJ" Then
                            Else
                                Call PkInvPrtKind()
                            End If
                        End If
                    End If
                Else
                    ' Forms without invoice lines skip the amount totals and the price check.
                    PSETRTN = ""
                    If ExpTableStru.PRTFORM = "PIPFT" Then
                    Else
                        If ExpTableStru.PRTFORM = "PRCADJ" Then
                        Else
                            Call PkInvPrtKind()
                        End If
                    End If
                End If
            End If
        Else
            ' Reached when Rs1 holds no packing lines: the message reports that this batch shipped
            ' nothing, then the form closes and, unless PIQT is "CMB", EXPALL is shown with
            ' Cmd0Trn "2".
            MsgBox("此批沒有出任何貨 !!!!")
            Call CloseRsConn()
            Me.Close()
            If ExpTableStru.PIQT = "CMB" Then
            Else
                ExpTableStru.Cmd0Trn = "2"
                Me.Close()
                EXPALL.Show()
            End If
        End If

    End Sub

End Class
