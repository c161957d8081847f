' Rebuilds a packing list from its lines and keeps the order items it ships in step with it. The
' lines are in Rs1 and the order items in Rs3, which is reopened whenever the order number or
' department directory changes. The first pass over Rs1, in order-number order, recalculates each
' line's quantity, weights, volume and carton count. It also copies the item's details onto the
' line and clears the item's shipped quantities for this packing number. The second pass adds each
' line's quantity back to its item, to a per-unit total in Rs8 and, for the print and send forms,
' to batch rows in Rs4. Those forms then total prices and compare them before printing. The passes
' share several values that must be set before each use: the Rs1 recordset (already open on
' entry), PKNO, PRTFORM, GoVer, CaseType, PIQT, the OPINO and OPINO2 order trackers, the ODBGN
' flag and the CC stop flag.
Partial Public Class ExpPkinvPB
    Inherits Form

    ''' <summary>
    ''' Recalculates each packing line, copies order item details onto it and rebuilds shipped
    ''' quantities on the order items in two passes. It then totals weight, volume, cartons and
    ''' per-unit quantities. For the print and send forms it checks prices before handing over to
    ''' PkInvPrtKind.
    ''' </summary>
    Sub PkInvChkAll()
        ' T2 is reused as the index of every For loop here: the text box reset, the null repair
        ' over Rs3 fields and both ten-slot loops. The slot loops end early by setting T2 to 11,
        ' one past their upper bound.
        Dim T2 As Integer
        For T2 = 0 To 17
            ' Fills Text40 to Text417; the index is appended, so Text49 is followed by Text410.
            ' Each name must exist on the form, since Controls returns Nothing for a missing name.
            Me.Controls("Text4" & T2).Text = "0"
        Next
        ' Opens the unit table (Rs6) that supplies CUNIT for each item, and the per-unit totals
        ' table (Rs8) that the second pass fills. Both are sought by UNIT, so both must be open
        ' before either pass starts.
        OpenRs6()
        OpenRs8()
        ' Clears any "STOP" left by an earlier run.
        CC = ""
        ' Rs3 must be open here, because the first pass closes it before reopening it on another
        ' order. Closing a recordset that is not open would fail.
        OpenRs3()
        ' The title bar serves as a progress display. It names the file number being opened at
        ' each stage and is rewritten many times in both passes.
        Me.Text = " *****************  系統開啟檔案 [3] ********************"
        ' Rs4 is opened only for these forms.
        If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            MTN = "Y"
            Me.Text = " *********  系統開啟檔案 [4] ************"
            ' Rs4 holds the batch rows. The second pass and the price check use Rs4 under the same
            ' 22-form list as this test. A form added to one list needs adding to all three, or
            ' Rs4 would be used without having been opened.
            OpenRs4()
        End If
        ' These four totals are only added to in the second pass, over every line not marked "*"
        ' in OTR1, including lines with no order number.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' "Y" means Rs3 still holds the order that was open when this method was entered. Only a
        ' change of order or directory in the first pass sets it to "N", which then forces a
        ' reopen before the second pass.
        ODBGN = "Y"
        ' With no packing lines the method skips both passes and goes to the "nothing shipped"
        ' message at the end.
        If Rs1.RecordCount > 0 Then
            ' The requery picks up line changes saved elsewhere. The PIODNB index is what groups
            ' lines by order, and the reopen test relies on that grouping to limit reopens to
            ' order changes.
            Rs1.Requery()
            Rs1.Index = "PIODNB"
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                ' DD keeps this line's ITMREC only so the error message can name the line when its
                ' item record is out of range.
                DD = Rs1.Fields("ITMREC").Value
                ' Lines with a blank PIODNB or marked "*" in OTR1 are neither recalculated nor
                ' saved in this pass.
                If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("OTR1").Value <> "*" Then
                    ' Under "SIN" every line uses department "0". No department is asked for or
                    ' saved, and the directory selection below falls through to DistDir.
                    If GoVer = "SIN" Then
                        DEPTCODE = "0"
                    Else
                        ' A line without a department takes DptChoose and has it saved, so the
                        ' second pass and later runs reuse the same department.
                        If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                    End If

                    If Not IsDBNull(Rs1.Fields("PK2")) And Rs1.Fields("PK2").Value > 0 Then
                        ' Only range lines get "-" in S2. A single-carton line leaves S2 as it
                        ' was.
                        Rs1.Fields("S2").Value = "-"
                        ' The carton range PK1..PK2 is inclusive. PK1=5 and PK2=8 give 4 cartons,
                        ' so SQ=12 per carton makes Q=48 and NW=2.5 makes TNW=10.
                        Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                        ' Weights are multiplied by the carton count first and then rounded to 2
                        ' places, unlike MEA. For example, NW=1.234 over 3 cartons gives 3.702,
                        ' which is stored as 3.70.
                        Rs1.Fields("TNW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("NW").Value, 2)
                        Rs1.Fields("TGW").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("GW").Value, 2)
                        If ExpTableStru.FRTCAC = "2" Then
                            ' MEA is rounded per carton before it is multiplied: to 4 places when
                            ' FRTCAC is "2", otherwise to 2. With MEA=0.0456 and 4 cartons that
                            ' gives 0.1824 at 4 places, but 0.05 x 4 = 0.2 at 2 places.
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 4), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round((Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Math.Round(Rs1.Fields("MEA").Value, 2), 2)
                        End If

                        ' CTN1 stores the carton count of the range; PK1=5, PK2=8 stores 4. The
                        ' second pass counts cartons from PK1 and PK2 directly rather than from
                        ' CTN1.
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Else
                        ' Without a PK2 the line is one carton. The per-carton values are copied
                        ' as the totals unchanged: no multiplying and no rounding.
                        Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                        Rs1.Fields("TNW").Value = Rs1.Fields("NW").Value
                        Rs1.Fields("TGW").Value = Rs1.Fields("GW").Value
                        Rs1.Fields("TMEA").Value = Rs1.Fields("MEA").Value
                        ' CTN1 is 1 only when the line has a starting carton number; a line with
                        ' no PK1 records 0 cartons.
                        If Not IsDBNull(Rs1.Fields("PK1")) And Rs1.Fields("PK1").Value > 0 Then
                            Rs1.Fields("CTN1").Value = 1
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                    End If
                    ' THISPKNO and OTR4 take the current PKNO and PKTRN only when THISPKNO is null
                    ' or blank. A line already tied to a packing number keeps it.
                    If IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                        Rs1.Fields("THISPKNO").Value = PKNO
                        Rs1.Fields("OTR4").Value = PKTRN
                    Else
                        If Trim(Rs1.Fields("THISPKNO").Value) = "" Then
                            Rs1.Fields("THISPKNO").Value = PKNO
                            Rs1.Fields("OTR4").Value = PKTRN
                        End If
                    End If
                    ' Saving here stores the recalculated quantity, weights and volume. The second
                    ' pass requeries Rs1 and reads Q back from these saved values.
                    Rs1.Update()
                    ' PINO is the order this line belongs to. PiRec is the line's RCN, which is
                    ' sought in Rs3's ITMREC index to find the order item.
                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                    PiRec = Rs1.Fields("RCN").Value
                    ' Department codes 1 to 10 select their own directory. Any other code,
                    ' including the "0" used under "SIN", uses DistDir.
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
                    ' Rs1 is read in PIODNB order, so each order's lines are consecutive. Rs3 is
                    ' reopened only when the order number or its department directory changes.
                    ' OPINO2 tracks this pass; OPINO tracks the second pass and also names the
                    ' order to reopen afterwards.
                    If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                        NewPiDir = DEPTDIR
                        OPINO2 = Trim(PINO)
                        ' ODBGN "N" records that Rs3 now points at another order, so after the
                        ' pass it is reopened on OPINO and OldPiDir.
                        ODBGN = "N"
                        ' The recordset is closed before its connection. The connection is closed
                        ' only outside "LOCAL" and "AZURE".
                        Rs3.Close()
                        ' Under "LOCAL" and "AZURE" Conn3 is left open and only the recordset is
                        ' reopened.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn3.Close()
                        End If
                        ' RsOp3 is set to "N" every time this method closes Rs3, just as RsOp1 and
                        ' RsOp2 are for their recordsets, before any reopen.
                        RsOp3 = "N"
                        OpenRs3()
                    End If
                    Me.Text = " *********  系統開啟檔案 [3] ************"
                    ' Requerying before the seek makes saved changes visible, including those made
                    ' for an earlier line that points at the same item.
                    Rs3.Requery()
                    Rs3.Index = "ITMREC"
                    Rs3.Seek(PiRec)
                    If Rs3.EOF = False Then
                        ' Nulls are replaced before the item is used. Otherwise Trim on FCTY,
                        ' UNIT, CBCNBR or CODENBR would fail on a DBNull, and so would the
                        ' UPBRANCH comparison and later additions.
                        For T2 = 0 To Rs3.Fields.Count - 1
                            If IsDBNull(Rs3.Fields(T2).Value) Then
                                ' Type 202 is the ADO adVarWChar type. Only such fields get an
                                ' empty string; every other null field gets 0. Each fix is saved
                                ' at once.
                                If Rs3.Fields(T2).Type = 202 Then
                                    Rs3.Fields(T2).Value = ""
                                Else
                                    Rs3.Fields(T2).Value = 0
                                End If
                                Rs3.Update()
                            End If
                        Next
                        ' SPCMFA holds the trimmed factory code until it is written back after the
                        ' slot reset.
                        SPCMFA = Trim(Rs3.Fields("FCTY").Value)
                        ' The first pass zeroes PSHQTY and this packing list's BQ slot on every
                        ' referenced item, and the second pass adds the line quantities back.
                        ' Every reset must finish before any addition. Two lines can point at the
                        ' same item, so a reset after an addition would lose that quantity.
                        Rs3.Fields("PSHQTY").Value = 0
                        ' The item's PKNO is cleared here. The second pass sets it to this list's
                        ' PKNO on every item it reaches.
                        Rs3.Fields("PKNO").Value = ""
                        ' An item without a unit defaults to PCS / PCE. CUNIT is then replaced
                        ' from the unit table when UNIT is found there.
                        If Trim(Rs3.Fields("UNIT").Value) = "" Then
                            Rs3.Fields("UNIT").Value = "PCS"
                            Rs3.Fields("CUNIT").Value = "PCE"
                        End If
                        ' A zero UPBRANCH falls back to QUP.
                        If Rs3.Fields("UPBRANCH").Value = 0 Then
                            Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                        End If

                        ' For "RT", an empty CBCNBR takes NBR and an empty CODENBR takes PINBR.
                        ' These defaults are saved on the item and reach the packing line through
                        ' the copy below.
                        If CaseType = "RT" Then
                            If Trim(Rs3.Fields("CBCNBR").Value) = "" Then Rs3.Fields("CBCNBR").Value = Rs3.Fields("NBR").Value
                            If Trim(Rs3.Fields("CODENBR").Value) = "" Then Rs3.Fields("CODENBR").Value = Rs3.Fields("PINBR").Value
                        End If
                        ' This save stores the resets and defaults before the slot loop changes
                        ' the BQ fields, which have their own save.
                        Rs3.Update()
                        ' Only the first slot holding this packing number is zeroed, and setting
                        ' T2 to 11 ends the loop. Slots belonging to other packing numbers keep
                        ' their quantities.
                        For T2 = 1 To 10
                            OTEXPN = "PK" & Format(T2, "00")
                            BB = "BQ" & Format(T2, "00")
                            ' PK01 to PK10 hold packing numbers and BQ01 to BQ10 the matching
                            ' quantities. A pair shares the two-digit suffix built by Format(T2,
                            ' "00"), so T2=3 reads PK03 and BQ03.
                            If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                If Rs3.Fields(OTEXPN).Value = PKNO Then
                                    Rs3.Fields(BB).Value = 0
                                    T2 = 11
                                End If
                            End If
                        Next
                        ' FCTY is written back trimmed.
                        Rs3.Fields("FCTY").Value = Trim(SPCMFA)
                        Rs3.Update()
                        ' MU is the item's unit after the PCS default, so a blank unit is looked
                        ' up as PCS.
                        MU = Rs3.Fields("UNIT").Value
                        Rs6.Requery()
                        Rs6.Index = "UNIT"
                        Rs6.Seek(MU)
                        ' An item whose unit is not in Rs6 keeps its current CUNIT, which is "PCE"
                        ' only when the PCS default was just applied.
                        If Not Rs6.EOF Then
                            Rs3.Fields("CUNIT").Value = Rs6.Fields("CUNIT").Value
                            Rs3.Update()
                        End If
                        If (PRTFORM = "PIPFT" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "QTPRT" Or PRTFORM = "HKSINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI") Then
                        End If
                    Else
                        ' A record number beyond the order's item count stops the whole run. Lines
                        ' and items saved earlier in this pass keep their changes.
                        If PiRec > Rs3.RecordCount Then
                            ' The message names the packing line (DD), the order, how many records
                            ' the order holds and the record number the line points to. It asks
                            ' the user to delete the line and insert a correct one.
                            MsgBox("裝箱單第  " & DD & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & PiRec & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                            ' CC is checked right after the loop; "STOP" takes the
                            ' close-and-return path instead of the second pass.
                            CC = "STOP"
                            PiRec = 0
                            ' The line itself was already saved with its recalculated quantities,
                            ' and every item changed before this point keeps its reset.
                            Exit Do
                        Else
                            ' An in-range record that is not found only skips the copy, so the
                            ' line keeps its own details.
                            PiRec = 0
                        End If
                    End If
                    ' Copies the order item details onto the packing line so that line and item
                    ' agree before totals are taken.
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
                        ' For "HKS", UPBRANCH takes QUP, and then the item's own UPBRANCH whenever
                        ' SASONBR is not null.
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
                        ' A null CSREC2 becomes an empty string on the line.
                        If Not IsDBNull(Rs3.Fields("CSREC2").Value) Then
                            Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                        Else
                            Rs1.Fields("CSREC2").Value = ""
                        End If
                    End If
                    ' This save stores the copied item details. A line whose item was not found is
                    ' saved again unchanged apart from the recalculation saved above.
                    Rs1.Update()
                    Rs1.MoveNext()
                Else
                    ' Lines with a blank order number or marked "*" are not saved, their
                    ' department is not set and their items are not reset in this pass.
                    Rs1.MoveNext()
                End If
            Loop
            ' "STOP" closes every recordset and connection and returns to EXPALL without totals or
            ' printing.
            If CC = "STOP" Then
                ' Conn1 is closed under every GoVer, while Conn3 and Conn2 are left open for
                ' "LOCAL" and "AZURE".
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
                ' CloseRsConn runs after the explicit closes, and then the form is replaced by
                ' EXPALL.
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            Else
                ' Restores Rs3 to the order that was open before the first pass.
                If ODBGN = "N" Then
                    Rs3.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn3.Close()
                    End If
                    RsOp3 = "N"
                    ODBGN = "Y"
                    ' OPINO is not changed by the first pass, so it still names the order Rs3 held
                    ' on entry. PINO and NewPiDir are set to it before OpenRs3 runs.
                    PINO = Trim(OPINO)
                    NewPiDir = OldPiDir
                    OpenRs3()
                End If
                ' The requery makes this pass read the Q, TNW, TGW and TMEA values that the first
                ' pass saved for each line.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    Me.Text = " ***********************************  系統開啟檔案 [1] ************"
                    ' Totals include lines with a blank PIODNB; only lines marked "*" in OTR1 are
                    ' left out.
                    If Rs1.Fields("OTR1").Value <> "*" Then
                        ' TEMPQ is this line's quantity. It is added to the unit total, the item's
                        ' PSHQTY, the item's BQ slot and the batch row. For example, Q=48 adds 48
                        ' to each of them.
                        If Rs1.Fields("Q").Value <> 0 Then TEMPQ = Rs1.Fields("Q").Value Else TEMPQ = 0
                        ' The totals sum the line totals. Lines with TNW 10 and 7.5 give
                        ' TTNW=17.5; zero values are skipped, which leaves the sum unchanged.
                        If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                        If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                        If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        ' A line counts PK2 - PK1 + 1 cartons when both ends are set, and 1 when
                        ' only PK1 is set. A line with PK1 of 0 adds no carton.
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1 Else If Rs1.Fields("PK1").Value <> 0 Then TTPKG = TTPKG + 1
                        ' The unit key comes from the line, which the first pass copied from the
                        ' item. Lines of the same item therefore land in the same per-unit row.
                        MU = Rs1.Fields("UNIT").Value
                        Rs8.Requery()
                        Rs8.Index = "UNIT"
                        Rs8.Seek(MU)
                        ' Per-unit totals: the first line of a unit adds a row numbered from the
                        ' record count, and later lines add their quantity to it.
                        If Rs8.EOF Then
                            Rs8.AddNew()
                            ' Rows are numbered one past the current count, so with two unit rows
                            ' already present the new one gets 3.
                            Rs8.Fields("ITMREC").Value = Rs8.RecordCount + 1
                            Rs8.Fields("UNIT").Value = MU
                            Rs8.Fields("CUNIT").Value = Rs1.Fields("CUNIT").Value
                            Rs8.Fields("UNITQ").Value = TEMPQ
                            Rs8.Update()
                        Else
                            Rs8.Fields("UNITQ").Value = Rs8.Fields("UNITQ").Value + TEMPQ
                            Rs8.Update()
                        End If
                        ' Only lines with an order number touch items and batch rows. A blank one
                        ' goes to the Else branch, which clears PINO and PiRec so no item copy
                        ' happens.
                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            ' The first pass saved OTR5 on every line it handled, so here the
                            ' department is normally read back rather than asked for again.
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
                            ' SHPBTH is the shipping batch that the first pass copied from PKTRN
                            ' into OTR4, or 0 when OTR4 is blank. It keys the batch rows in Rs4.
                            If IsDBNull(Rs1.Fields("OTR4")) Or Trim(Rs1.Fields("OTR4").Value) = "" Then
                                SHPBTH = 0
                            Else
                                SHPBTH = Rs1.Fields("OTR4").Value
                            End If
                            PINO = Trim(Rs1.Fields("PIODNB").Value)
                            PiRec = Rs1.Fields("RCN").Value
                            ' NowPkNo is the packing number the line is tied to. It can differ
                            ' from PKNO for a line tied earlier, and it is what a new batch row
                            ' records.
                            If Not IsDBNull(Rs1.Fields("THISPKNO").Value) Then
                                NowPkNo = Rs1.Fields("THISPKNO").Value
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
                            ' Same reopen rule as the first pass, tracked with OPINO. ODBGN
                            ' returns to "Y" here.
                            If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                                ' The loop always leaves ODBGN at "Y", and no restore follows this
                                ' pass. Rs3 is therefore left open on the last order this pass
                                ' reached.
                                ODBGN = "Y"
                                NewPiDir = DEPTDIR
                                OPINO = Trim(PINO)
                                Rs3.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                    Conn3.Close()
                                End If
                                RsOp3 = "N"
                                OpenRs3()
                            End If
                            Me.Text = " *********  系統開啟檔案 [3] ************"
                            ' Requerying before the seek makes the item's PSHQTY and BQ values
                            ' include what was saved for earlier lines of the same item, so the
                            ' additions accumulate rather than overwrite.
                            Rs3.Requery()
                            Rs3.Index = "ITMREC"
                            Rs3.Seek(PiRec)
                            If Rs3.EOF = False Then
                                ' PSHQTY was zeroed in the first pass, so after this pass it holds
                                ' the sum of this packing list's line quantities for the item.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + TEMPQ
                                ' Each item reached is stamped with this list's PKNO, its own
                                ' record number in SRCN and its order number. Items only reset in
                                ' the first pass keep an empty PKNO.
                                Rs3.Fields("PKNO").Value = Trim(PKNO)
                                Rs3.Fields("SRCN").Value = PiRec
                                Rs3.Fields("PINO").Value = Trim(PINO)
                                ' The same QUP fallback as in the first pass. It can still apply
                                ' when the item was only reached here.
                                If Rs3.Fields("UPBRANCH").Value = 0 Then
                                    Rs3.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                                End If

                                Rs3.Update()
                                ' Under "CMB" the per-list slots and TSHQTY are left untouched;
                                ' PSHQTY is still accumulated above.
                                If PIQT <> "CMB" Then
                                    ' Adds the quantity to the slot already holding PKNO, or
                                    ' claims the first empty slot. A non-empty slot for another
                                    ' number is passed over. When all ten slots belong to other
                                    ' numbers, the quantity lands in no slot and is left out of
                                    ' TSHQTY.
                                    For T2 = 1 To 10
                                        ' Example: PK01="A" and PK02 empty, with PKNO "B". The
                                        ' first pass finds no "B" and zeroes nothing. Here PK01 is
                                        ' passed over, PK02 is claimed as "B" with this line's
                                        ' quantity, and a later line for the same item adds to
                                        ' BQ02.
                                        OTEXPN = "PK" & Format(T2, "00")
                                        BB = "BQ" & Format(T2, "00")
                                        If Not IsDBNull(Rs3.Fields(OTEXPN)) And Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                            If Rs3.Fields(OTEXPN).Value = PKNO Then
                                                Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + TEMPQ
                                                T2 = 11
                                            End If
                                        Else
                                            Rs3.Fields(OTEXPN).Value = PKNO
                                            Rs3.Fields(BB).Value = TEMPQ
                                            T2 = 11
                                        End If
                                    Next
                                    ' TSHQTY covers all ten packing lists. Example: BQ01=100 from
                                    ' another list, and BQ02 for this list rebuilt from lines of
                                    ' 30 and 20, gives BQ02=50 and TSHQTY=150.
                                    Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                                    Rs3.Update()
                                End If
                                ' This is the same 22-form list that decided whether Rs4 was
                                ' opened, so Rs4 is only touched when it is open.
                                If (PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI") Then
                                    If Rs1.RecordCount > 0 Then
                                        AA = Rs1.Fields("ITMREC").Value
                                        If Rs1.Fields("RCN").Value <> 0 Then
                                            Rs4.Requery()
                                            ' VOTP1 records the outcome for this line: "Y" means
                                            ' an existing batch row was updated, "N" means a new
                                            ' row is needed, and "X" means the line is skipped.
                                            Rs4.Index = "PINOSRCN"
                                            ' Batch rows are keyed by order, shipping batch (from
                                            ' OTR4, 0 when blank) and item record. The same item
                                            ' shipped in two batches therefore gets two rows.
                                            Rs4.Seek(New Object() {Trim(PINO), SHPBTH, PiRec})
                                            If Rs4.EOF = False Then
                                                Me.Text = " *********  系統開啟檔案 [4] ************"
                                                ' A found batch row has this line's quantity added.
                                                ' The first row a run creates starts from the line
                                                ' quantity, so several lines of one order, batch and
                                                ' item end up summed in one row.
                                                Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + TEMPQ
                                                Rs4.Update()
                                                VOTP1 = "Y"
                                            Else
                                                VOTP1 = "N"
                                            End If
                                        Else
                                            ' A line with RCN 0 creates and updates no batch row.
                                            VOTP1 = "X"
                                        End If
                                    Else
                                        VOTP1 = "Y"
                                    End If
                                    ' Only "N" creates a row. "Y" has already updated the row and
                                    ' "X" leaves Rs4 alone.
                                    If VOTP1 = "N" Then
                                        ' A new row has every field set to an empty string or 0 by
                                        ' type. It is saved once with its ITMREC before the item
                                        ' values are copied in, so no field stays null.
                                        Rs4.AddNew()
                                        For I As Integer = 0 To Rs4.Fields.Count - 1
                                            If Rs4.Fields(I).Type = 202 Then
                                                Rs4.Fields(I).Value = ""
                                            Else
                                                Rs4.Fields(I).Value = 0
                                            End If
                                        Next
                                        Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                                        ' The first save stores the row with every field filled.
                                        ' The item values below are then saved on the same current
                                        ' row by a second Update.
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
                                        If CaseType = "RT" Then
                                            ' For "RT" the customs code comes from the packing
                                            ' line's HSCODE; for every other case it comes from
                                            ' the order item. NCMNBR is copied only for "RT" and
                                            ' "ELLEVAN".
                                            Rs4.Fields("CCDE").Value = Rs1.Fields("HSCODE").Value
                                            Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                        ElseIf CaseType = "ELLEVAN" Then
                                            Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                            Rs4.Fields("NCMNBR").Value = Rs3.Fields("NCMNBR").Value
                                        Else
                                            Rs4.Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                                        End If
                                        Rs4.Fields("FBND").Value = Rs3.Fields("FBND").Value
                                        Rs4.Fields("HSCODE").Value = Rs3.Fields("HSCODE").Value
                                        ' SRCN comes from the item, which was just set to PiRec.
                                        ' PINO, BATCH and SRCN therefore hold the same order,
                                        ' batch and record values that the seek above looks up.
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
                                        ' The item's TSHQTY was saved before this copy, so it
                                        ' already includes this line's quantity. Under "CMB" the
                                        ' item's TSHQTY is not recalculated first.
                                        Rs4.Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                                        ' A new row starts from this line's quantity. Later lines
                                        ' for the same order, batch and item add to it through the
                                        ' seek above.
                                        Rs4.Fields("PSHQTY").Value = TEMPQ
                                        Rs4.Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                                        Rs4.Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                                        ' BATCH takes the shipping batch from OTR4 and PKNO takes
                                        ' the line's own packing number rather than the current
                                        ' PKNO.
                                        Rs4.Fields("BATCH").Value = SHPBTH
                                        Rs4.Fields("PKNO").Value = NowPkNo
                                        Rs4.Fields("PINO").Value = PINO
                                        Rs4.Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                                        Rs4.Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                                        Rs4.Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                                        Rs4.Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                                        Rs4.Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                                        Rs4.Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                                        Rs4.Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                                        ' The row records the department used for this line, which
                                        ' the first pass saved in OTR5.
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
                                ' Clearing PINO and PiRec for an item that is not found skips the
                                ' item copy below, while the line is still saved.
                                PINO = ""
                                PiRec = 0
                            End If
                        Else
                            PINO = ""
                            PiRec = 0
                        End If
                        Me.Text = " *********  系統開啟檔案 [4] ************"
                        ' PINO and PiRec were cleared for lines without an order or with a missing
                        ' item. That skips this copy but still saves the line.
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
                            ' On this pass only a null UPBRANCH takes QUP; any other value is kept.
                            If IsDBNull(Rs1.Fields("UPBRANCH").Value) Then
                                Rs1.Fields("UPBRANCH").Value = Rs3.Fields("QUP").Value
                            Else
                                Rs1.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                            End If

                            ' The first pass already replaced null item fields with "" or 0. This
                            ' copy therefore takes CSREC2 without the null check the first pass
                            ' used.
                            Rs1.Fields("CSREC2").Value = Rs3.Fields("CSREC2").Value
                        End If
                        ' Every line not marked "*" is saved here, whether or not item details
                        ' were copied onto it.
                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                    End If
                Loop
                ' PINO goes back to PPINO once the loops are done with per-line order numbers.
                PINO = Trim(PPINO)
                ' The operation and shipping paths are built from the base DistDir, not from the
                ' department directory of the last line processed.
                OperDir = DistDir & "OPERATE\"
                PkDir = DistDir & "SHIPPING\"
                OPIDIR = DistDir & "OPERATE\PI-FILE\"
                OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
                If PRTFORM = "PIPFT" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                    ' PSETRTN becomes "Y" only if a batch row's price differs from its quote. The
                    ' four amount totals are rebuilt from zero over every row Rs4 holds.
                    PSETRTN = ""
                    TAMT = 0
                    TAMTINV = 0
                    TAMTCBC = 0
                    TAMTUDR = 0
                    ' The price totals walk Rs4 from its first row, so they cover all rows the
                    ' recordset holds, including rows this run did not touch.
                    Rs4.MoveFirst()
                    Do While Rs4.EOF = False
                        If MDCI = "4" Then
                            ' Each unit price is rounded to the MDCI precision through Format and
                            ' CDbl before it is multiplied by PSHQTY. "4" keeps 4 places, "3"
                            ' keeps 3, "1" keeps 1, and any other value keeps 2. Example: QUP
                            ' 1.2345 at 2 places becomes 1.23, and with PSHQTY 100 adds 123.
                            TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                            TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value)
                        Else
                            If MDCI = "3" Then
                                ' Three places: a UPINV of 2.3456 is formatted as 2.346 before it
                                ' is multiplied by the row's PSHQTY.
                                TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                                TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value)
                            Else
                                If MDCI = "1" Then
                                    ' One place: a QUP of 2.34 becomes 2.3, so with PSHQTY 10 it
                                    ' adds 23 to TAMT.
                                    TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value)
                                Else
                                    ' Every MDCI value other than "4", "3" and "1", including
                                    ' blank, uses two decimal places.
                                    TAMT = TAMT + (CDbl(Format(Rs4.Fields("QUP").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTINV = TAMTINV + (CDbl(Format(Rs4.Fields("UPINV").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTCBC = TAMTCBC + (CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                    TAMTUDR = TAMTUDR + (CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value)
                                End If
                            End If
                        End If
                        Rs4.MoveNext()
                    Loop
                    ' The second walk starts over from the first row, because the totals loop left
                    ' Rs4 at EOF.
                    Rs4.MoveFirst()
                    Do While Rs4.EOF = False
                        ' The check compares the stored prices unrounded and stops at the first
                        ' row where UPINV or UPCBC differs from QUP. MoveLast then MoveNext steps
                        ' past the end to leave the loop.
                        If Rs4.Fields("UPINV").Value <> Rs4.Fields("QUP").Value Or Rs4.Fields("UPCBC").Value <> Rs4.Fields("QUP").Value Then
                            ' One mismatched row is enough to ask the user; the remaining rows are
                            ' not checked.
                            PSETRTN = "Y"
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveNext()
                        End If
                    Loop
                    If PSETRTN = "Y" Then
                        ' Yes carries on to print or send; No closes the form without printing.
                        MsgResponse = MsgBox("此張 INVOICE 中有[報關價]或[押匯價] 與 報價不一樣  [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.Yes Then
                            ' "PIPFT" and "PRCADJ" do nothing further here; every other form goes
                            ' on to PkInvPrtKind.
                            If PRTFORM = "PIPFT" Then

                            ElseIf PRTFORM = "PRCADJ" Then

                            Else
                                PkInvPrtKind()
                            End If
                        Else
                            ' Answering No releases every recordset and connection before the form
                            ' closes, so nothing is printed.
                            CloseRsConn()
                            Me.Close()
                            ' Under "CMB" the form closes without reopening EXPALL.
                            If PIQT = "CMB" Then

                            Else
                                ' Cmd0Trn is set to "2" before EXPALL is shown, as it is on the
                                ' empty-list path.
                                Cmd0Trn = "2"
                                Me.Close()
                                EXPALL.Show()
                            End If
                        End If
                    Else
                        If PRTFORM = "PIPFT" Then

                        ElseIf PRTFORM = "PRCADJ" Then

                        Else
                            PkInvPrtKind()
                        End If
                    End If
                Else
                    ' Forms outside the list never opened Rs4, so the price totals and the check
                    ' are skipped and the form goes straight to printing.
                    PSETRTN = ""
                    If PRTFORM = "PIPFT" Then

                    ElseIf PRTFORM = "PRCADJ" Then

                    Else
                        PkInvPrtKind()
                    End If
                End If
            End If
        Else
            ' Reached when the packing list has no lines.
            MsgBox("此批沒有出任何貨 !!!!")
            ' An empty packing list closes everything the same way as declining the price warning:
            ' back to EXPALL, or just closed under "CMB".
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

End Class
