' Recomputes how much of each order row the current package (PKNO) ships, from the packing rows in
' Rs1, and writes the result into the order rows of Rs3 and the shipping records of Rs4. It makes
' two passes over Rs1, ordered by order number. The first pass takes this package's quantity back
' out of every order row it touches. The second pass adds the new quantities into one of ten
' PKnn/BQnn package slots, then adds them to or creates the matching Rs4 record. Both passes
' reopen Rs3 whenever the order number or the department directory changes, and the shared RsOp3,
' RsOp4, OPINO, OPINO2 and ODBGN flags carry that open/closed state between steps and callers.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 to hold rows with PIODNB (order number), RCN (row number in that order), PK1/PK2
    ''' (box range), SQ (quantity per box) and OTR5 (department code), and PKNO to hold the package
    ''' number being rebuilt. On a numbering error it closes the form and shows EXPALL instead of
    ''' returning normally.
    ''' </summary>
    Sub PkInPiRcChk()
        ' PRTFORM is fixed to CAC here, so the ADVFA test and the CAC/PAY tests below all take the
        ' branch that also updates Rs4.
        PRTFORM = "CAC"
        ' CC is cleared so that only an error found in this run can set STOP and abort the form.
        CC = ""
        DD = ""
        'Check if there is any record in #SHIPQTY#.
        ' IF EXIST THEN bring all values of each
        ' RECORDS TO FIELD "pk2-pk1" FOR TOTOAL #SHIPPING# QTY.
        'IF DOES NOT EXIST THEN RETURN.
        If Rs1.RecordCount = 0 Then
            'Modify 0 For # Shp Pk In Rcrtqty 20150729
            OpenRs3()
            ' With no packing rows, Rs3 is opened, Rs3LodrBqtyToZero runs and the recordset and
            ' connection are closed again; nothing is added to any order row.
            Rs3LodrBqtyToZero()
            Rs3.Close()
            Conn3.Close()
            ' RsOp3 "N" records that Rs3 and Conn3 are closed; the close steps below and in other
            ' callers test this flag before closing.
            RsOp3 = "N"
            Exit Sub
        End If
        ' Always true because PRTFORM was set to CAC above.
        If PRTFORM <> "ADVFA" Then
            OpenRs3()
            Rs3LodrBqtyToZero()
            ' MTN is set and Rs4 is opened only when RsOp4 does not already say it is open, so a
            ' second call reuses the open Rs4.
            If (PRTFORM = "CAC") Or (PRTFORM = "PAY") Then
                MTN = "Y"
                If RsOp4 <> "Y" Then
                    OpenRs4()
                    RsOp4 = "Y"
                End If
            End If
            'Check Pi Rcrds In SHIPQTY For Each
            'Shp With In those PKGS
            Dim Q1, Q2 As Double
            Dim TOTPSHQTY, TOTPQ, TOTOT As Double
            Q2 = 0
            TOTPSHQTY = 0
            TOTPQ = 0
            TOTOT = 0
            ' ODBGN "Y" means pass one has not moved Rs3 off its starting order; it becomes "N"
            ' the first time an order or directory change reopens Rs3.
            ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                ' Requery reloads Rs1 before the index is set, so both passes see current rows
                ' ordered by PIODNB, and rows of one order come together so Rs3 is reopened once
                ' per order rather than per row.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                ' CRCN holds the order row number (RCN) of the current packing row; it is the key
                ' used to seek Rs3.
                Dim CRCN As Double
                ' First pass: for each packing row with an order number, fix Q and remove this
                ' package's earlier quantity from the referenced order row so the second pass can
                ' add it again without counting it twice.
                Do While Rs1.EOF = False
                    'Modify 20110818
                    '  PIONB BY Pi_FULL
                    'by what things 20110818
                    '  ODNB
                    'by what things 20110818
                    '  PINO BY GTS
                    'by what things 20110818
                    GG = Rs1.Fields("ITMREC").Value
                    'Issue 0 For # Shp Pk In Rcrtqty 20150729
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        'Modify
                        'if #OTHERS5# 為空白, 該PIODNB 跟該PINO 對照  #UD.DEPTDIR#, 才需要在 
                        'Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1 " '" & ("*") 前面 會 Show 一個 " - "       
                        'by what things 20121203
                        'if ,   #OTHERS5# 為空白, 
                        'And PIODNB  對應的 PINO  對應於   #UD.DEPTDIR#, 對應的 ODNB, 
                        'Then 該PIODNB 跟該PINO 對照   #UD.DEPTDIR#,才需要在
                        'Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1 " '" & ("*") 前面 會 Show 一個 " - " 
                        'by what things 20121203
                        'Modify
                        If IsDBNull(Rs1.Fields("OTR5").Value) OrElse (Trim(Rs1.Fields("OTR5").Value) = "") Then
                            ' A blank or null OTR5 is filled from DptChoose and written back, so
                            ' the second pass and later runs read the same department code for
                            ' that row.
                            DEPTCODE = DptChoose 'Back to U.D. NO. DEPTCODE = "2" uD.DepartmentCode
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                        ' Q is the row's total quantity: with a box range, boxes times SQ, e.g.
                        ' PK1=3, PK2=7, SQ=12 gives (7-3+1)*12 = 60 and S2 is marked "-"; with no
                        ' PK2 or PK2 <= 0, Q is just SQ.
                        If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Update()
                        Else
                            'Modify
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            'Modify
                            Rs1.Update()
                        End If

                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        ' RCN is read without a null check; it is the row number seeked in Rs3
                        ' below.
                        CRCN = Rs1.Fields("RCN").Value
                        ' The department directory is DistDir for SIN shipments; otherwise codes
                        ' "1" to "10" select DistDir1 to DistDir10, and any other code falls back
                        ' to DistDir. The second pass repeats this mapping, so both copies must
                        ' change together.
                        If Trim(NETORSIN) = "SIN" Then
                            DEPTDIR = DistDir
                        Else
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
                        End If
                        ' Pass one tracks its last order in OPINO2, kept apart from OPINO so the
                        ' second pass still sees its own starting order. When the order or
                        ' directory differs from the last one, NewPiDir is set and Rs3 is reopened
                        ' for that order.
                        If (Trim(PINO) <> Trim(OPINO2)) Or (OldPiDir <> DEPTDIR) Then
                            NewPiDir = DEPTDIR
                            OPINO2 = Trim(PINO)
                            ODBGN = "N"
                            ' Rs3 is only closed and reopened when RsOp3 says it is open;
                            ' otherwise the Rs3 opened at the start of this branch stays in use.
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                                OpenRs3()
                                Rs3LodrBqtyToZero()
                            End If
                        End If
                        ' Seeks the order row numbered CRCN in the Rs3 now open; EOF afterwards
                        ' means no such row.
                        Rs3.Seek(CRCN, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF = False Then
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            ' Finds the first of PK01..PK10 that holds this package number and
                            ' zeroes its BQ quantity, so the package's earlier share is removed;
                            ' PSHQTY and the PKNO field are cleared as well.
                            VOTP1 = "N"
                            For R As Integer = 1 To 10
                                OTEXPN = "PK" & Format(R, "00")
                                BB = "BQ" & Format(R, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        VOTP1 = "Y"
                                        Rs3.Fields(BB).Value = 0
                                        Rs3.Fields("PSHQTY").Value = 0
                                        ' Setting the loop variable to 11 ends the For loop after
                                        ' this slot, because Next moves it past 10.
                                        R = 11
                                    End If
                                End If
                            Next R
                            ' Writes the cleared quantities even when no slot matched, so PSHQTY
                            ' and PKNO are reset either way.
                            Rs3.Update()
                        Else
                            ' A row number larger than the order's row count means the packing row
                            ' points past the end of the order, e.g. RCN 11 on an order of 8 rows.
                            ' The message names the packing row (GG), the order, its row count and
                            ' the bad number, then the loop stops with CC = "STOP".
                            If CRCN > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " & GG & "   筆有錯誤 !!!!  訂單  " & PINO & "  總共只有  " & Rs3.RecordCount & "  筆資料 !!!  此處確顯示 " & CRCN & "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                CC = "STOP"
                                CRCN = 0
                                Exit Do
                            Else
                                ' A missing row that is still within the row count is ignored;
                                ' CRCN is zeroed and the loop goes on.
                                CRCN = 0
                            End If
                        End If
                    End If
                    ' Rows with a blank order number are skipped in pass one.
                    Rs1.MoveNext()
                Loop
                ' On a numbering error all recordsets and connections are closed through
                ' CloseRsConn, this form closes and EXPALL is shown; no quantities are added.
                If CC = "STOP" Then
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                    Exit Sub
                End If
                ' If pass one moved Rs3 to other orders, it is closed and reopened with PINO and
                ' NewPiDir set back to OPINO and OldPiDir, and ODBGN goes back to "Y", before pass
                ' two starts.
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
                ' Second pass: add each packing row's quantity into its order row in Rs3 and into
                ' the matching Rs4 record.
                Rs1.MoveFirst()
                'Modify 0 For # Shp Pk In Rcrtqty 20150729
                Do While Rs1.EOF = False
                    ' A null Q becomes 0 and is saved, so Q1 below is always a number; rows with a
                    ' blank order number still get this step.
                    If IsDBNull(Rs1.Fields("Q").Value) = True Then
                        Rs1.Fields("Q").Value = 0
                    End If
                    Rs1.Update()

                    ' Q1 is the quantity to add for this row.
                    If Rs1.Fields("Q").Value <> 0 Then
                        Q1 = Rs1.Fields("Q").Value
                    Else
                        Q1 = 0
                    End If

                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        'Modify
                        'if #OTHERS5# 為空白, 該PIODNB 跟該PINO 對照  #UD.DEPTDIR#, 才需要在 
                        'Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1 " '" & ("*") 前面 會 Show 一個 " - "       
                        'by what things 20121203
                        'if ,   #OTHERS5# 為空白, 
                        'And PIODNB  對應的 PINO  對應於   #UD.DEPTDIR#, 對應的 ODNB, 
                        'Then 該PIODNB 跟該PINO 對照   #UD.DEPTDIR#,才需要在
                        'Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1 " '" & ("*") 前面 會 Show 一個 " - " 
                        'by what things 20121203
                        'Modify
                        If IsDBNull(Rs1.Fields("OTR5").Value) Or (Trim(Rs1.Fields("OTR5").Value) = "") Then
                            ' Same department code step as pass one, so a code stored there is
                            ' reused here.
                            DEPTCODE = DptChoose 'Back to U.D. NO. DEPTCODE = "2" uD.DepartmentCode
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                        PINO = Trim(Rs1.Fields("PIODNB").Value)
                        CRCN = Rs1.Fields("RCN").Value
                        ' Same mapping as pass one; the chosen DEPTDIR decides whether Rs3 must be
                        ' reopened below.
                        If Trim(NETORSIN) = "SIN" Then
                            DEPTDIR = DistDir
                        Else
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
                        End If
                        ' On a change of order or directory, OPINO and NewPiDir take the new
                        ' values and Rs3 is reopened. Unlike pass one, Rs3 is opened even when it
                        ' was closed, and Rs3LodrBqtyToZero is not called.
                        If Trim(PINO) <> Trim(OPINO) Or (OldPiDir <> DEPTDIR) Then
                            ODBGN = "Y"
                            NewPiDir = DEPTDIR
                            OPINO = Trim(PINO)
                            'MODIFY0731 ??????
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                Conn3.Close()
                                RsOp3 = "N"
                            End If
                            OpenRs3()
                        End If
                        ' Rows whose RCN is not found in Rs3 add nothing here; pass one has
                        ' already stopped the run for rows numbered beyond the order.
                        Rs3.Seek(CRCN, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF = False Then
                            ' PSHQTY accumulates over all packing rows that point to this order
                            ' row, and PKNO, SRCN and PINO record which package, row and order
                            ' last added to it.
                            Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + Q1
                            Rs3.Fields("PKNO").Value = PKNO
                            Rs3.Fields("SRCN").Value = CRCN
                            Rs3.Fields("PINO").Value = Trim(PINO)
                            VOTP1 = "N"
                            ' Slots are checked from PK01 to PK10: a slot already holding PKNO
                            ' gets Q1 added to its BQ. A blank slot reached before any match is
                            ' taken for this package with BQ = Q1, even if a later slot holds
                            ' PKNO. With all ten slots filled by other packages, Q1 goes into no
                            ' slot but still counts in PSHQTY.
                            For R As Integer = 1 To 10
                                OTEXPN = "PK" & Format(R, "00")
                                BB = "BQ" & Format(R, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    'PK1 OR PK2  OR PK3 ..... = PKNO
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        'Change 0801 4 "> 5 "
                                        'MODIFY0731 ??????
                                        VOTP1 = "Y"
                                        Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + Q1
                                        R = 11
                                    End If
                                Else
                                    'PK1 Or PK2 Or PK3 ..... = Blanks
                                    If VOTP1 = "N" Then
                                        'Change 0801 4 "> 5 "
                                        'MODIFY0731 ??????
                                        Rs3.Fields(OTEXPN).Value = PKNO
                                        Rs3.Fields(BB).Value = Q1
                                        R = 11
                                    End If
                                End If
                            Next R
                            ' TSHQTY is the sum of the ten slot quantities, e.g. BQ01 = 60 and
                            ' BQ02 = 24 with the rest 0 give 84.
                            Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                            Rs3.Update()
                            ' PRTFORM is CAC here, so every row found in Rs3 also updates Rs4.
                            If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
                                ' Rs1 was checked non-empty before this pass, so the else branch
                                ' below is not reached from this method.
                                If Rs1.RecordCount > 0 Then
                                    AA = Rs1.Fields("ITMREC").Value
                                    ' A packing row with RCN 0 gets VOTP1 "X", so Rs4 is neither
                                    ' updated nor given a new record.
                                    If Rs1.Fields("RCN").Value <> 0 Then
                                        Rs4.Requery()
                                        ' Rs4 is requeried so records added for earlier rows are
                                        ' found, then seeked on the two-part key of order number
                                        ' and row number.
                                        Rs4.Seek(New Object() {Trim(PINO), CRCN}, ADODB.SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF = False Then
                                            ' An existing Rs4 record only has this row's quantity
                                            ' added to PSHQTY.
                                            Rs4.Fields("PSHQTY").Value = Rs4.Fields("PSHQTY").Value + Q1
                                            Rs4.Update()
                                            VOTP1 = "Y"
                                        Else
                                            'If RE CORD does Not exist then add
                                            VOTP1 = "N"
                                        End If
                                    Else
                                        VOTP1 = "X"
                                    End If
                                Else
                                    '+++++20131223 If BOTH RS1 AND RS2 ARE EMPTY
                                    VOTP1 = "N"
                                End If
                                ' VOTP1 "N" means no Rs4 record exists yet for this order row, so
                                ' one is built from the Rs3 row just updated.
                                If VOTP1 = "N" Then
                                    Rs4.AddNew()
                                    ' The new item number is one more than the record count read
                                    ' at this point.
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
                                    ' PSHQTY gets only this packing row's quantity, while TSHQTY
                                    ' is copied from the order row's slot total.
                                    Rs4.Fields("PSHQTY").Value = Q1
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
                                    ' OTR5 takes the department code chosen for this packing row,
                                    ' not a value from Rs3.
                                    Rs4.Fields("OTR5").Value = DEPTCODE
                                    ' Any field still null becomes "" if its type is adVarWChar
                                    ' and 0 for any other type before the record is saved.
                                    For XX As Integer = 0 To Rs4.Fields.Count - 1
                                        If IsDBNull(Rs4.Fields(XX).Value) Then
                                            If Rs4.Fields(XX).Type = ADODB.DataTypeEnum.adVarWChar Then
                                                Rs4.Fields(XX).Value = ""
                                            Else
                                                Rs4.Fields(XX).Value = 0
                                            End If
                                        End If
                                    Next XX
                                    Rs4.Update()
                                End If
                            End If
                        End If
                    Else
                        ' Rows with a blank order number clear PINO and CRCN and touch neither Rs3
                        ' nor Rs4.
                        PINO = ""
                        CRCN = 0
                    End If
                    Rs1.MoveNext()
                Loop
                ' After both passes PINO is set from PPINO, and the operate and shipping
                ' directories are rebuilt from DistDir, whatever department directory the rows
                ' used.
                PINO = Trim(PPINO)
                OperDir = DistDir + "OPERATE\"
                PkDir = DistDir + "SHIPPING\"
                OPIDIR = DistDir + "OPERATE\PI-FILE\"
                OPKDIR = DistDir + "SHIPPING\PKG-FILE\"

            End If
        End If
    End Sub

End Class
