' Recalculates a packing list's carton quantities, weights and measurements, then rolls each
' packing row into its order item and, for invoice-type print forms, into invoice lines before
' handing off to printing. PkInvChkAll makes two passes over Rs1 in PIODNB index order. The first
' pass resets each matched order item in Rs3 and copies its descriptions back onto the packing
' row. The second pass adds the packed quantity to Rs3, Rs8 and Rs4 and sums weight, measurement
' and package totals into shared fields. Rs3 is reopened whenever the order number or department
' directory changes, with PINO and NewPiDir set before each OpenRs3 call. For invoice forms,
' amounts are then totalled from Rs4, and any line whose price differs from QUP prompts the user
' before PkInvPrtKind runs.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 to be open already, since it is read at once and never opened here; Rs3, Rs4,
    ''' Rs6 and Rs8 are opened inside. There are four ways out: a stop on a bad record number
    ''' returns to EXPALL; a cancelled run closes the form; PIPFT and PRCADJ reach End Sub with the
    ''' form still open; and every other form calls PkInvPrtKind and returns.
    ''' </summary>
    Public Sub PkInvChkAll()

        For I = 0 To 17
            Controls("Text4" & I).Text = "0"
        Next
        ' Rs6 serves the unit lookup in the first pass and Rs8 collects per-unit quantities in the
        ' second, so both must be open before either loop. CC is the stop flag that the first pass
        ' sets to "STOP" on an out-of-range record number.
        Call OpenRs6()
        Call OpenRs8()
        CC = ""
        Call OpenRs3()
        ' The window captions only show which table is being worked on; no logic reads them.
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Rs4 (the invoice lines) is opened only for these print forms, and MTN is marked "Y" for
        ' them. The gates at the Rs4 update and at the totals accept the same forms, so keep the
        ' three lists in step.
        If ExpTableStru.PRTFORM = "PIPFT" _
            Or ExpTableStru.PRTFORM = "PRCADJ" _
            Or ExpTableStru.PRTFORM = "AUSTRALIAINV" _
            Or ExpTableStru.PRTFORM = "INPRNT" _
            Or ExpTableStru.PRTFORM = "NCMINV" _
            Or ExpTableStru.PRTFORM = "INMAIL" _
            Or ExpTableStru.PRTFORM = "INEXCEL" _
            Or ExpTableStru.PRTFORM = "PIPRT" _
            Or ExpTableStru.PRTFORM = "PIMAIL" _
            Or ExpTableStru.PRTFORM = "PIEXCEL" _
            Or ExpTableStru.PRTFORM = "QTPRT" _
            Or ExpTableStru.PRTFORM = "QTMAIL" _
            Or ExpTableStru.PRTFORM = "QTEXCEL" _
            Or ExpTableStru.PRTFORM = "PRCPRT" _
            Or ExpTableStru.PRTFORM = "PRCMAIL" _
            Or ExpTableStru.PRTFORM = "PRCEXCEL" _
            Or ExpTableStru.PRTFORM = "PIFBND" _
            Or ExpTableStru.PRTFORM = "HKSINV" _
            Or ExpTableStru.PRTFORM = "SASOINV" _
            Or ExpTableStru.PRTFORM = "NTURMK" _
            Or ExpTableStru.PRTFORM = "RTMEXICO" _
            Or ExpTableStru.PRTFORM = "NCMPI" _
            Or ExpTableStru.PRTFORM = "MEXICOPI" _
            Then
            ' Forms not on this list never touch Rs4 anywhere in this method, so opening it only
            ' here is enough. Nothing in this method reads MTN back.
            ExpTableStru.MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            Call OpenRs4()
        End If
        ' These running totals for net weight, gross weight, measurement and package count are
        ' filled only by the second pass. They are shared fields, so zeroing them here is what
        ' keeps a repeated run from adding onto the previous one.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' ODBGN stays "Y" while Rs3 is still open on the order it started with. The first pass
        ' sets it to "N" when it reopens Rs3 for another order, and the check after that pass then
        ' reopens Rs3 on the starting order.
        ODBGN = "Y"
        ' With no packing rows, the Else branch at the very end shows a no-shipment message and
        ' leaves; nothing is recalculated.
        If Rs1.RecordCount > 0 Then
            ' Requery picks up edits saved before this call. The PIODNB index places rows of the
            ' same order next to each other, so Rs3 only has to be reopened when neighbouring rows
            ' belong to different orders or directories.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            Do Until Rs1.EOF = True
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD keeps the row's ITMREC only for the error message shown when the row points
                ' past the end of its order.
                DD = Rs1.Fields("ITMREC").Value
                ' The first pass skips rows with no order number and rows marked "*" in OTR1, but
                ' they still advance through the MoveNext in the Else branch.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then
                    ' A row counts as packed if it has a quantity or a package type. Rows failing
                    ' this test are not recalculated and are simply moved past.
                    If Rs1.Fields("Q").Value <> 0 Or Trim(Rs1.Fields("PKTYPE").Value) <> "" Then
                        ' DEPTCODE selects the department directory below. Under GoVer "SIN" it is
                        ' always "0", which falls through to DistDir. Otherwise a blank OTR5 is
                        ' filled from DptChoose and saved, so the second pass reads the same code
                        ' back instead of calling DptChoose again.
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
                        ' A PK2 above zero means the row covers cartons PK1 through PK2, each
                        ' holding SQ pieces and weighing NW net and GW gross. Example: PK1=3 and
                        ' PK2=7 give 5 cartons; with SQ=12, NW=2.5 and GW=3 the row gets Q=60,
                        ' TNW=12.5, TGW=15 and CTN1=5.
                        If Not IsDBNull(Rs1.Fields("PK2").Value) And Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                            Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                            ' With FRTCAC "2", both the per-carton MEA and the product are kept to
                            ' four decimals; any other value rounds both to two. Example:
                            ' MEA=0.03128 over 5 cartons gives 0.0313×5=0.1565 under "2" and
                            ' 0.03×5=0.15 otherwise.
                            If ExpTableStru.FRTCAC = "2" Then
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                            Else
                                Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                            End If
                            Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
                            ' Without a range the row is a single carton, so its totals equal the
                            ' per-carton values. CTN1 is 1 when a carton number PK1 is given and 0
                            ' when it is not.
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
                        ' THISPKNO and OTR4 are stamped with the current packing number and PKTRN
                        ' only when THISPKNO is null or blank, so a row already tied to a packing
                        ' number keeps it. The second pass reads OTR4 back as SHPBTH, which
                        ' becomes the BATCH of an invoice line.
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
                        ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                        ' PiRec is the row's RCN. It is looked up as the ITMREC of the order item
                        ' in Rs3, and a zero value later means "no match".
                        PiRec = Rs1.Fields("RCN").Value
                        ContainerNumber = Rs1.Fields("CONTAINER").Value
                        ' Maps the department code to a distribution directory. Codes "1" through
                        ' "10" pick DistDir1 through DistDir10; any other value, including "0"
                        ' from SIN, falls back to DistDir. The second pass repeats this chain, so
                        ' a new code must be added to both.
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

                        ' Rs3 is bound to one order file in one directory. When this row's order
                        ' differs from the last one opened in this pass (OPINO2), or its directory
                        ' differs from OldPiDir, several steps run in order. Rs3 is closed, and
                        ' Conn3 too except under LOCAL or AZURE. RsOp3 is set to "N". Then OpenRs3
                        ' is called with the new PINO and NewPiDir already in place.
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
                        ' Requery comes before Seek so the lookup sees rows saved by earlier
                        ' iterations. The ITMREC index turns PiRec into the order item's record,
                        ' and EOF after the Seek means no item has that number.
                        Rs3.Requery()
                        Rs3.Index = "ITMREC"
                        Rs3.Seek(PiRec)
                        If Not Rs3.EOF Then
                            ' Each null field is replaced and saved one at a time: type 202 (ADO's
                            ' variable-length Unicode text) gets "", any other type gets 0. This
                            ' keeps the arithmetic and Trim calls below from meeting DBNull.
                            For I = 0 To Rs3.Fields.Count - 1
                                If IsDBNull(Rs3.Fields(I).Value) Then
                                    If Rs3.Fields(I).Type = 202 Then
                                        Rs3.Fields(I).Value = ""
                                    Else
                                        Rs3.Fields(I).Value = 0
                                    End If
                                    Rs3.Update()
                                End If
                            Next
                            ' FCTY is saved trimmed here and written back after the slot scan, so
                            ' the stored factory code ends up without surrounding spaces.
                            SPCMFA = Trim(Rs3.Fields("FCTY").Value)
                            ' Zeroing PSHQTY, clearing PKNO and zeroing this packing number's BQ
                            ' slot below are the reset half of the recount; the second pass adds
                            ' each row's quantity back. Example: two rows of the same item with
                            ' Q=60 and Q=40 leave PSHQTY at 100, however often the check is run.
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            ' A blank unit defaults to PCS with PCE as its CUNIT; the Rs6 lookup
                            ' below may still replace CUNIT.
                            If Trim(Rs3.Fields("UNIT").Value) = "" Then
                                Rs3.Fields("UNIT").Value = "PCS"
                                Rs3.Fields("CUNIT").Value = "PCE"
                            End If
                            ' A zero UPBRANCH falls back to the item's QUP.
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            ' For CaseType "RT", a blank CBCNBR is filled from NBR and a blank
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
                            ' An item keeps up to fifteen PKnn/BQnn pairs, each a packing number
                            ' and the quantity shipped under it. The first slot holding the
                            ' current packing number has its quantity zeroed. Setting W to 16
                            ' makes Next step past 15 and end the loop, so later slots are left
                            ' alone.
                            For W = 1 To 15
                                OTEXPN = "PK" & Format(W, "00")
                                BB = "BQ" + Format(W, "00")
                                ' Null or blank slots are passed over here; only an exact match
                                ' with the current packing number is reset.
                                If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                        Rs3.Fields(BB).Value = 0
                                        W = 16
                                    End If
                                End If
                            Next
                            Rs3.Fields("FCTY").Value = Trim(SPCMFA)
                            Rs3.Update()
                            ' Rs6 maps a unit to its CUNIT code. When the unit is not listed
                            ' there, the item keeps the CUNIT it already has.
                            ExpTableStru.MU = Rs3.Fields("UNIT").Value
                            Rs6.Requery()
                            Rs6.Index = "UNIT"
                            Rs6.Seek(ExpTableStru.MU)
                            If Not Rs6.EOF Then
                                Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                                Rs3.Update()
                            End If
                            If ExpTableStru.PRTFORM = "PIPFT" _
                                Or ExpTableStru.PRTFORM = "INPRNT" _
                                Or ExpTableStru.PRTFORM = "NCMINV" _
                                Or ExpTableStru.PRTFORM = "INMAIL" _
                                Or ExpTableStru.PRTFORM = "PIPRT" _
                                Or ExpTableStru.PRTFORM = "QTPRT" _
                                Or ExpTableStru.PRTFORM = "HKSINV" _
                                Or ExpTableStru.PRTFORM = "NTURMK" _
                                Or ExpTableStru.PRTFORM = "RTMEXICO" _
                                Or ExpTableStru.PRTFORM = "NCMPI" _
                                Or ExpTableStru.PRTFORM = "MEXICOPI" _
                                Then
                            Else
                            End If
                        Else
                            ' No item has this RCN. If RCN is beyond the order's record count, the
                            ' row is invalid: the message names the packing row DD, the order and
                            ' its count, and tells the user to delete and re-enter the row.
                            ' CC="STOP" then ends the loop. Example: 12 records and RCN 15 stops
                            ' the run, while a missing RCN 8 only sets PiRec to 0 and skips the
                            ' copy-back.
                            If PiRec > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!" &
                                    "  訂單  " & ExpTableStru.PINO & "  總共只有  " & Rs3.RecordCount &
                                       "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                CC = "STOP"
                                PiRec = 0
                                Exit Do
                            Else
                                PiRec = 0
                            End If
                        End If
                        ' Copies the item's numbers, descriptions, units, factory and prices onto
                        ' the packing row so it shows the order's current text. This runs only
                        ' when Rs3 sits on the matched item, because PiRec was zeroed otherwise.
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
                            ' For HKS, UPBRANCH is first taken from QUP. When the item has a
                            ' SASONBR, the SASO fields are copied and UPBRANCH is replaced by the
                            ' item's own UPBRANCH. A null SASONBR leaves the SASO fields blank and
                            ' keeps QUP.
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs1.Fields("UPBRANCH").Value) Then
                                    Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                Else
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
                            ' A null CSREC2 on the item becomes "" on the packing row.
                            If Not IsDBNull(Rs3.Fields("CSREC2").Value) Then
                                Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                            Else
                                Rs1.Fields("CSREC2").Value = ""
                            End If
                        End If
                        ' Saves the recalculated quantity, weights, measurement, carton count and
                        ' packing stamp, whether or not an item matched.
                        Rs1.Update()
                    Else

                    End If
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            Loop
            ' On STOP, Rs1, Rs3 and Rs2 are closed along with their connections (Conn3 and Conn2
            ' only outside LOCAL and AZURE), and each RsOp flag is set to "N". The user returns to
            ' EXPALL without any quantities being added back, so items reset by rows before the
            ' bad one stay at zero until the next run.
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
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            ' If the first pass moved Rs3 to another order, Rs3 is reopened on the starting order
            ' ExpTableStru.OPINO in OldPiDir, so the second pass starts from the same state as the
            ' first.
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
            ' Unlike the first pass, the second pass also covers rows with a blank PIODNB; only
            ' OTR1 "*" is skipped. Every such row's quantity therefore counts toward the totals
            ' and the Rs8 unit summary.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            Do Until Rs1.EOF = True
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                If Rs1.Fields("OTR1").Value <> "*" Then
                    If Rs1.Fields("Q").Value <> 0 Or Trim(Rs1.Fields("PKTYPE").Value) <> "" Then
                        ' TEMPQ is the quantity this row adds everywhere below. Unpacked rows
                        ' contribute 0 but still pass through the unit summary and the save.
                        TEMPQ = Rs1.Fields("Q").Value
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW += Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW += Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA += Rs1.Fields("TMEA").Value
                        End If
                        ' Package count: a range adds PK2-PK1+1 cartons, a single carton number
                        ' adds 1, and no number adds nothing. Example: rows with PK1=1, PK2=4 and
                        ' PK1=5, PK2=0 give TTPKG=5.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                TTPKG += 1
                            End If
                        End If
                    Else
                        TEMPQ = 0
                    End If
                    ' Rs8 keeps one record per unit with its summed quantity. A unit not yet
                    ' present is added with ITMREC one past the record count and the row's CUNIT;
                    ' otherwise TEMPQ is added to UNITQ. Example: rows of 60 PCS, 40 PCS and 10
                    ' SET, with none of these units in Rs8 before, leave 100 for PCS and 10 for
                    ' SET.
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
                        Rs8.Fields("UNITQ").Value += TEMPQ
                        Rs8.Update()
                    End If
                    ' Only rows tied to an order update Rs3 and Rs4. Other rows blank PINO and
                    ' PiRec in the Else branch, so the copy-back below is skipped for them.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        ' This is the same department rule as in the first pass. OTR5 is normally
                        ' filled there already, so DptChoose is reached here only for rows the
                        ' first pass skipped.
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
                        ' SHPBTH is the batch key used for Rs4: OTR4 as written in the first pass
                        ' from PKTRN, or 0 when blank.
                        If IsDBNull(Rs1.Fields("OTR4")) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                            SHPBTH = 0
                        Else
                            SHPBTH = Rs1.Fields("OTR4").Value
                        End If
                        ExpTableStru.PINO = Trim(Rs1.Fields("PIODNB").Value)
                        PiRec = Rs1.Fields("RCN").Value
                        ' NowPkNo is the packing number stored on the row; it becomes the PKNO of
                        ' a new invoice line.
                        If Not IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                            NowPkNo = Rs1.Fields("THISPKNO").Value
                        Else
                            NowPkNo = ""
                        End If
                        ContainerNumber = Rs1.Fields("CONTAINER").Value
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
                        ' Same reopen rule as in the first pass, but tracked through
                        ' ExpTableStru.OPINO, which is overwritten with each new order.
                        ' ExpTableStru.PINO is restored from PPINO after the loop.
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
                        If Not Rs3.EOF Then
                            ' Adds this row's quantity to the item that the first pass reset, and
                            ' marks the item with the packing number. SRCN is set to PiRec, and a
                            ' new Rs4 line later copies it as its own SRCN.
                            Rs3.Fields("PSHQTY").Value += TEMPQ
                            Rs3.Fields("PKNO").Value = Trim(ExpTableStru.PKNO)
                            Rs3.Fields("SRCN").Value = PiRec
                            Rs3.Fields("PINO").Value = Trim(ExpTableStru.PINO)
                            If Rs3.Fields("UPBRANCH").Value = 0 Then
                                Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            End If
                            Rs3.Update()
                            ' With PIQT "CMB" the per-packing slots and TSHQTY are left unchanged.
                            ' Otherwise the scan stops at the first slot that either holds this
                            ' packing number, adding TEMPQ to its BQ, or is empty, which it claims
                            ' with the packing number and TEMPQ. If all fifteen slots hold other
                            ' numbers, TEMPQ is recorded in none of them.
                            If ExpTableStru.PIQT <> "CMB" Then
                                For W = 1 To 15
                                    OTEXPN = "PK" & Format(W, "00")
                                    BB = "BQ" + Format(W, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                                            Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                            W = 16
                                        End If
                                    Else
                                        Rs3.Fields(OTEXPN).Value = ExpTableStru.PKNO
                                        Rs3.Fields(BB).Value = TEMPQ
                                        W = 16
                                    End If
                                Next
                                ' TSHQTY is rebuilt as the sum of all fifteen slots, so it counts
                                ' every packing list of the item. Example: BQ01=100 from an
                                ' earlier list and BQ02=60 from this one give 160.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                Rs3.Update()
                            End If
                            ' This form list matches the opening check, so Rs4 is open whenever
                            ' this block runs.
                            If ExpTableStru.PRTFORM = "PIPFT" _
                                Or ExpTableStru.PRTFORM = "AUSTRALIAINV" _
                                Or ExpTableStru.PRTFORM = "PRCADJ" _
                                Or ExpTableStru.PRTFORM = "INPRNT" _
                                Or ExpTableStru.PRTFORM = "NCMINV" _
                                Or ExpTableStru.PRTFORM = "INMAIL" _
                                Or ExpTableStru.PRTFORM = "INEXCEL" _
                                Or ExpTableStru.PRTFORM = "PIPRT" _
                                Or ExpTableStru.PRTFORM = "PIMAIL" _
                                Or ExpTableStru.PRTFORM = "PIEXCEL" _
                                Or ExpTableStru.PRTFORM = "QTPRT" _
                                Or ExpTableStru.PRTFORM = "QTMAIL" _
                                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                                Or ExpTableStru.PRTFORM = "PRCPRT" _
                                Or ExpTableStru.PRTFORM = "PRCMAIL" _
                                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                                Or ExpTableStru.PRTFORM = "PIFBND" _
                                Or ExpTableStru.PRTFORM = "HKSINV" _
                                Or ExpTableStru.PRTFORM = "SASOINV" _
                                Or ExpTableStru.PRTFORM = "NTURMK" _
                                Or ExpTableStru.PRTFORM = "RTMEXICO" _
                                Or ExpTableStru.PRTFORM = "NCMPI" _
                                Or ExpTableStru.PRTFORM = "MEXICOPI" _
                                Then
                                ' Rs1.RecordCount was checked to be above zero before both passes,
                                ' so the outer Else is not reached from this loop. The inner
                                ' branches decide what happens to the invoice line: a found line
                                ' takes TEMPQ (VOTP1 "Y"), a missing one is created below (VOTP1
                                ' "N"), and a row with RCN 0 gets no line at all (VOTP1 "X").
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        ' Requery before the seek so that lines added for earlier
                                        ' rows in this loop are found. The key is the order
                                        ' number, the batch SHPBTH and the item record PiRec.
                                        Rs4.Requery()
                                        Rs4.Index = "PINOSRCN"
                                        Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), SHPBTH, PiRec})
                                        If Not Rs4.EOF Then
                                            Me.Text = " *********  系統開啟檔案 [4] ************"
                                            Rs4.Fields("PSHQTY").Value += TEMPQ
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
                                    ' A new invoice line is filled with "" or 0 by field type (202
                                    ' is text) and given ITMREC one past the record count, then
                                    ' saved. It is then filled from the order item and saved
                                    ' again.
                                    Rs4.AddNew()
                                    For I = 0 To Rs4.Fields.Count - 1
                                        If Rs4.Fields(I).Type = 202 Then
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
                                    ' RT takes the customs code from the packing row's HSCODE.
                                    ' ELLEVAN and all other cases take it from the order item. RT
                                    ' and ELLEVAN also copy NCMNBR.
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
                                    ' PSHQTY starts at TEMPQ. PINO, BATCH=SHPBTH and SRCN, which
                                    ' was set to PiRec above, are the same three values passed to
                                    ' the seek, so later rows for the same item and batch add to
                                    ' this line.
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
                                    ' OTR5 records the department code resolved for this row, and
                                    ' CONTAINER takes the packing row's container number.
                                    Rs4.Fields("OTR5").Value = DEPTCODE
                                    Rs4.Fields("SASONBR").Value = Rs3.Fields("SASONBR").Value
                                    Rs4.Fields("SDES1").Value = Rs3.Fields("SDES1").Value
                                    Rs4.Fields("SDES2").Value = Rs3.Fields("SDES2").Value
                                    Rs4.Fields("UPBRANCH").Value = Rs3.Fields("UPBRANCH").Value
                                    Rs4.Fields("CRUSD").Value = Rs3.Fields("CRUSD").Value
                                    Rs4.Fields("CSTDLR").Value = Rs3.Fields("CSTDLR").Value
                                    Rs4.Fields("CFTCBM").Value = Rs3.Fields("CFTCBM").Value
                                    Rs4.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                                    Rs4.Fields("CONTAINER").Value = ContainerNumber
                                    Rs4.Update()
                                End If
                            End If
                        Else
                            ' The item was not found, so PINO and PiRec are cleared and the
                            ' copy-back below is skipped for this row.
                            ExpTableStru.PINO = ""
                            PiRec = 0
                        End If
                    Else
                        ExpTableStru.PINO = ""
                        PiRec = 0
                    End If
                    Me.Text = " *********  系統開啟檔案 [4] ************"

                    ' Copies the item's descriptive fields back once more, as in the first pass
                    ' but without the HKS and SASO handling. An existing UPBRANCH on the packing
                    ' row is kept; only a null one is filled from QUP.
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
                        If IsDBNull(Rs1.Fields("UPBRANCH").Value) Then
                            Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        Else
                            Rs1.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                        End If
                        Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                    End If
                    ' Rs1 is saved for every non-"*" row reaching this point, matched or not.
                    Rs1.Update()
                    Rs1.MoveNext()
                Else
                    Rs1.MoveNext()
                End If
            Loop
            ' After both passes, PINO goes back to PPINO. The operate and shipping folders, with
            ' their PI-FILE and PKG-FILE subfolders, are built under DistDir, not under the
            ' department directory.
            ExpTableStru.PINO = Trim(PPINO)
            OperDir = DistDir & "OPERATE\"
            ExpTableStru.PkDir = DistDir & "SHIPPING\"
            OPIDIR = DistDir & "OPERATE\PI-FILE\"
            OPKDIR = DistDir & "SHIPPING\PKG-FILE\"

            ' Same form list again: only these forms have invoice lines to total and check.
            If ExpTableStru.PRTFORM = "PIPFT" _
                Or ExpTableStru.PRTFORM = "AUSTRALIAINV" _
                Or ExpTableStru.PRTFORM = "PRCADJ" _
                Or ExpTableStru.PRTFORM = "INPRNT" _
                Or ExpTableStru.PRTFORM = "NCMINV" _
                Or ExpTableStru.PRTFORM = "INMAIL" _
                Or ExpTableStru.PRTFORM = "INEXCEL" _
                Or ExpTableStru.PRTFORM = "PIPRT" _
                Or ExpTableStru.PRTFORM = "PIMAIL" _
                Or ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "QTPRT" _
                Or ExpTableStru.PRTFORM = "QTMAIL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCPRT" _
                Or ExpTableStru.PRTFORM = "PRCMAIL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "PIFBND" _
                Or ExpTableStru.PRTFORM = "HKSINV" _
                Or ExpTableStru.PRTFORM = "SASOINV" _
                Or ExpTableStru.PRTFORM = "NTURMK" _
                Or ExpTableStru.PRTFORM = "RTMEXICO" _
                Or ExpTableStru.PRTFORM = "NCMPI" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" _
                Then
                ' PSETRTN is cleared before the price check can set it, and the four amount totals
                ' start from zero.
                PSETRTN = ""
                TAMT = 0
                TAMTINV = 0.0
                TAMTCBC = 0.0
                TAMTUDR = 0.0
                ' Rs4 is walked from its first record, so the totals cover every line it holds,
                ' not only the lines touched in this run.
                Rs4.MoveFirst()
                Do Until Rs4.EOF
                    ' MDCI sets the decimals each unit price is rounded to before multiplying by
                    ' PSHQTY: "4" gives four, "3" three, "1" one, and anything else two. Format
                    ' rounds and CDbl reads the text back. Example: QUP=1.23456 and PSHQTY=100 add
                    ' 1.2346×100=123.46 to TAMT under "4", and 1.23×100=123 under the default.
                    If ExpTableStru.MDCI = "4" Then
                        TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                    ElseIf ExpTableStru.MDCI = "3" Then
                        TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                    ElseIf ExpTableStru.MDCI = "1" Then
                        TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                    Else
                        TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                    End If
                    Rs4.MoveNext()
                Loop

                ' The price check stops at the first line whose prices differ. MoveLast followed
                ' by MoveNext puts Rs4 at EOF, which ends the loop without reading further lines.
                Rs4.MoveFirst()
                Do Until Rs4.EOF
                    ' A line is flagged if its invoice price (UPINV) or its JALRINEX price differs from
                    ' the quoted price QUP. The comparison uses the stored values, not the rounded
                    ' ones used for the totals.
                    If Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value _
                        Or Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value _
                        Then
                        PSETRTN = "Y"
                        Rs4.MoveLast()
                        Rs4.MoveNext()
                    Else
                        Rs4.MoveNext()
                    End If
                Loop
                If PSETRTN = "Y" Then
                    ' The prompt asks whether to go on despite the price differences. Yes
                    ' continues exactly as if none had been found; No abandons the run.
                    MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                    If MsgResponse = vbYes Then
                        ' PIPFT and PRCADJ end here without calling PkInvPrtKind, leaving the form
                        ' open. Every other form hands off to PkInvPrtKind and returns.
                        If ExpTableStru.PRTFORM = "PIPFT" Then
                        Else
                            If ExpTableStru.PRTFORM = "PRCADJ" Then
                            Else
                                Call PkInvPrtKind()
                                Exit Sub
                            End If
                        End If
                    Else
                        ' No: connections are released and the form is closed. Unless PIQT is
                        ' "CMB", Cmd0Trn is set to "2" and EXPALL is shown.
                        CloseRsConn()
                        Me.Close()
                        If ExpTableStru.PIQT = "CMB" Then
                        Else
                            ExpTableStru.Cmd0Trn = "2"
                            Me.Close()
                            EXPALL.Show()
                        End If
                    End If
                Else
                    ' With no price differences, the dispatch is the same as for a Yes answer.
                    If ExpTableStru.PRTFORM = "PIPFT" Then
                    Else
                        If ExpTableStru.PRTFORM = "PRCADJ" Then
                        Else
                            Call PkInvPrtKind()
                            Exit Sub
                        End If
                    End If
                End If
            Else
                ' Forms without invoice lines skip the totals and the price check and go straight
                ' to the same dispatch.
                PSETRTN = ""
                If ExpTableStru.PRTFORM = "PIPFT" Then
                Else
                    If ExpTableStru.PRTFORM = "PRCADJ" Then
                    Else
                        Call PkInvPrtKind()
                        Exit Sub
                    End If
                End If
            End If

        Else
            ' With no packing rows at all, a message says nothing was shipped in this batch,
            ' followed by the same exit as a No answer above.
            MsgBox("此批沒有出任何貨 !!!!")
            CloseRsConn()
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
