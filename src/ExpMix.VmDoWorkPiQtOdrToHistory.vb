' Moves each queued document in the PiHisRs history table into the downstream files. For each
' queued row, the code finds that document's header in PIRECORD or QTRECORD and shows the header
' in the form's text boxes. It then opens the document's item table and walks the items in factory
' order, passing each item to the PiTo* and ItemTo* routines through class-level variables. Rows
' whose items were all walked are marked STATUS "*" and then deleted in a second pass. Shared
' recordsets are closed, and control passes to EXPALL.
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Text
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Sub VmDoWorkPiQtOdrToHistory()
        ' Requery picks up rows queued since the recordset was opened; the PINOTYPE index sets the
        ' order the queue is walked in.
        PiHisRs.Requery()
        PiHisRs.Index = "PINOTYPE"
        PiHisRs.MoveFirst()
        Do While Not PiHisRs.EOF
            ' The trimmed number is the Seek key; it is overwritten with the stored value once the
            ' header is found.
            PINO = Trim(PiHisRs.Fields("PINUMBER").Value)
            Me.Text = "OPEN FILES !!"

            ' DOCTYPE picks the header table. "PI" and "OD" both read PIRECORD but differ in
            ' HisDocType, which later limits what OD items post. If DOCTYPE matches none of the
            ' three, PIQT, TempMdb, TempsqlStr and HisDocType keep the previous row's values.
            If Trim(PiHisRs.Fields("DOCTYPE").Value) = "PI" Then
                PIQT = "PI"
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                HisDocType = "PI"
            End If
            If Trim(PiHisRs.Fields("DOCTYPE").Value) = "OD" Then
                PIQT = "PI"
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                HisDocType = "OD"
            End If
            If Trim(PiHisRs.Fields("DOCTYPE").Value) = "QT" Then
                PIQT = "QT"
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                HisDocType = "QT"
            End If
            ' TempMdb and TempsqlStr must be set before CheckDbConnecting, because the Open below
            ' uses TempConn and TempsqlStr.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            ' Seek works only on a server-side cursor opened with adCmdTableDirect and with Index
            ' set, which is why this open uses those settings.
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            Rs2.Requery()
            ' Index is set again after Requery so that Seek uses PINUMBER.
            Rs2.Index = "PINUMBER"
            Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
            ' When no header matches, only Rs2 is opened for this row, so the Else branch closes
            ' just that one and the queue row is kept.
            If Rs2.EOF = False Then
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                OCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                OCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value
                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value
                ' A blank SHMK is filled and saved by Update. With Version "CN" it becomes "2",
                ' otherwise "1". FRTCAC always ends up equal to the stored SHMK.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        FRTCAC = "1"
                    End If
                Else
                    FRTCAC = Rs2.Fields("SHMK").Value
                End If
                Rs2.Update()
                OPINO = Rs2.Fields("PINUMBER").Value
                Me.Text30.Text = Rs2.Fields("PINUMBER").Value
                Me.Text31.Text = Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are reset to trimmed values because they later become file
                ' names; a TLE of "ABC  " gives OCstmDir & "ABC.MDB".
                MCSTM = Trim(Text31.Text)
                Me.Text32.Text = Rs2.Fields("COUNTRY").Value
                MCNTY = Trim(Text32.Text)
                Me.Text33.Text = Rs2.Fields("DATE").Value
                Me.Text34.Text = Rs2.Fields("TERMS").Value
                Me.Text35.Text = Rs2.Fields("PTERM").Value
                Me.Text36.Text = Rs2.Fields("QDLR").Value
                Me.Text37.Text = Rs2.Fields("RATE").Value
                Me.Text38.Text = Rs2.Fields("QRAT").Value
                Me.Text39.Text = Rs2.Fields("FREIGHT").Value
                Me.Text310.Text = Rs2.Fields("INSUR").Value
                Me.Text311.Text = Rs2.Fields("AM").Value
                Me.Text312.Text = Rs2.Fields("QPFT").Value
                Me.Text313.Text = Rs2.Fields("QCAC").Value
                Me.Text314.Text = Rs2.Fields("MAKER").Value
                Me.Text315.Text = Rs2.Fields("KEYIN").Value
                Me.Text316.Text = Rs2.Fields("CUSTOMER").Value
                Me.Text317.Text = Rs2.Fields("ADDRESS").Value
                Me.Text318.Text = Rs2.Fields("CITY").Value
                Me.Text319.Text = Rs2.Fields("SHMK").Value
                Me.Text320.Text = Rs2.Fields("CSODR").Value
                Me.Text321.Text = Rs2.Fields("SHMK1").Value
                Me.Text322.Text = Rs2.Fields("SHMK2").Value
                Me.Text323.Text = Rs2.Fields("SHMK3").Value
                Me.Text324.Text = Rs2.Fields("SHMK4").Value
                Me.Text325.Text = Rs2.Fields("SHMK5").Value
                Me.Text326.Text = Rs2.Fields("SHMK6").Value
                Me.Text327.Text = Rs2.Fields("SHMK7").Value
                Me.Text328.Text = Rs2.Fields("SHMK8").Value
                Me.Text329.Text = Rs2.Fields("SHMK9").Value
                Me.Text330.Text = Rs2.Fields("SHMK10").Value
                Me.Text331.Text = Rs2.Fields("OTMKA").Value
                Me.TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                Me.TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    MODDT = Rs2.Fields("ODRDTE").Value
                Else
                    MODDT = Rs2.Fields("ODRDTE").Value
                End If
                MDLDT = Rs2.Fields("DELDTE").Value
                ' Each document keeps its items in its own database, named by PINO, under OPIDIR
                ' for PI and OD documents or OQtDir for quotations.
                If PIQT = "PI" Then
                    AdoPiFile()
                    TempMdb = OPIDIR & PINO & ".MDB"
                    TempsqlStr = "TABLE1"
                End If
                If PIQT = "QT" Then
                    AdoQtFile()
                    TempMdb = OQtDir & PINO & ".MDB"
                    TempsqlStr = "TABLE1"
                End If
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
                ' AUTODATA is opened on the first matching row only and stays open across the loop
                ' until the cleanup after it.
                If RsOpAuto <> "Y" Then
                    TempMdb = OperDir & "ALLGROUP.MDB"
                    TempsqlStr = "AUTODATA"
                    CheckDbConnecting()
                    RsAuto = New ADODB.Recordset
                    RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                End If
                ' Rs3 and Rs4 are the customer and country tables for this document, opened from
                ' the trimmed names taken from the header.
                TempMdb = OCstmDir & MCSTM & ".MDB"
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs3 = New ADODB.Recordset
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
                TempMdb = OCntyDir & MCNTY & ".MDB"
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs4 = New ADODB.Recordset
                Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs4.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp4 = "Y"
                ' The quotation and order status files are opened at most once, through their
                ' helpers, and are closed after the loop through RsOpQtst and RsOpOdst.
                If RsOpQtst <> "Y" Then
                    Call CallQtstatuFile()
                End If
                If RsOpOdst <> "Y" Then
                    Call CallOdstatuFile()
                End If
                ' FF1 is the item count used in the progress caption "DD OF FF1". With no items,
                ' STATUS is not marked and the queue row stays.
                FF1 = Rs1.RecordCount
                If FF1 > 0 Then
                    DD = 1
                    Rs1.Requery()
                    ' The FCTY index groups items by factory; B4ConnMfa holds the factory of the
                    ' previous item so that RecordBgn can flag where each group starts.
                    Rs1.Index = "FCTY"
                    Rs1.MoveFirst()
                    B4ConnMfa = Trim(Rs1.Fields("FCTY").Value)
                    RecordBgn = "Y"
                    Do While Not Rs1.EOF
                        Me.Text = "系統在處理 " & PINO & " 資料 !! " & DD & " OF " & FF1

                        ' Every field is copied into class-level variables because the PiTo* and
                        ' ItemTo* routines called below read them there, not from Rs1.
                        MNBR = Rs1.Fields("NBR").Value
                        MON = Rs1.Fields("OURNBR").Value
                        FNBR = Rs1.Fields("FCTYNBR").Value
                        PIN = Rs1.Fields("PINBR").Value
                        MBND = Rs1.Fields("BRAND").Value
                        MDLA = Rs1.Fields("MODELA").Value
                        MDLB = Rs1.Fields("MODELB").Value
                        MYE = Rs1.Fields("YEA").Value
                        MDS1 = Rs1.Fields("DES1").Value
                        MDS2 = Rs1.Fields("DES2").Value
                        MDS3 = Rs1.Fields("DES3").Value
                        MDS4 = Rs1.Fields("DES4").Value
                        MDS5 = Rs1.Fields("DES5").Value
                        MDS6 = Rs1.Fields("DES6").Value
                        MDS7 = Rs1.Fields("DES7").Value
                        MDS8 = Rs1.Fields("DES8").Value
                        MDS9 = Rs1.Fields("DES9").Value
                        MDS10 = Rs1.Fields("DES10").Value
                        MDP1 = Rs1.Fields("DESP1").Value
                        MDP2 = Rs1.Fields("DESP2").Value
                        MDP3 = Rs1.Fields("DESP3").Value
                        MDP4 = Rs1.Fields("DESP4").Value
                        MDP5 = Rs1.Fields("DESP5").Value
                        MDP6 = Rs1.Fields("DESP6").Value
                        MDP7 = Rs1.Fields("DESP7").Value
                        MDP8 = Rs1.Fields("DESP8").Value
                        MDP9 = Rs1.Fields("DESP9").Value
                        MDP10 = Rs1.Fields("DESP10").Value
                        MQ = Rs1.Fields("QTY").Value
                        MU = Rs1.Fields("UNIT").Value
                        MQUP = Rs1.Fields("QUP").Value
                        MUP = Rs1.Fields("UP").Value
                        MFA = Trim(Rs1.Fields("FCTY").Value)
                        MC = Rs1.Fields("CST").Value
                        MNOW = Rs1.Fields("CST").Value
                        MPIC = Rs1.Fields("PICST").Value
                        MMEA = Rs1.Fields("MEA").Value
                        MPQ = Rs1.Fields("QNTY").Value
                        MCFT = Rs1.Fields("PACK").Value
                        MNW = Rs1.Fields("NW").Value
                        MGW = Rs1.Fields("GW").Value
                        ' TODES is "Y" only while PiToCstm runs and is reset right after it.
                        TODES = "N"
                        TODBS = "Y"
                        ' With CaseType "HKS", no item posts to the factory, customer or country
                        ' files; only the status routines below still run.
                        If CaseType <> "HKS" Then
                            ' OD items skip the factory posting even when a factory is set.
                            If Trim(MFA) <> "" Then
                                FAMD = "Y"
                                If HisDocType <> "OD" Then
                                    Call PiToMdb()
                                    Call PiToFcty()
                                End If
                            End If
                            ' An item posts to the customer file if it has a PI cost, a factory or
                            ' a quoted price. With MPIC 0, MFA blank and MQUP 0 it posts nowhere.
                            If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                                TODES = "Y"
                                Call PiToCstm()
                                TODES = "N"
                                If HisDocType <> "OD" Then
                                    Call PiToCnty()
                                End If
                            End If
                        End If
                        ' Items post to the order status file when PUMRK is "P" or the document is
                        ' an OD; every item posts to the quotation status file.
                        If Trim(MPUMK) = "P" Or HisDocType = "OD" Then
                            Call ItemToOdstatu()
                        End If
                        Call ItemToQtstatu()
                        Rs1.MoveNext()
                        ' The lookahead compares the next item's factory with the current one. For
                        ' factories A, A, B, RecordBgn runs Y, N, Y.
                        If Rs1.EOF = False Then
                            If Trim(Rs1.Fields("FCTY").Value) <> Trim(B4ConnMfa) Then
                                RecordBgn = "Y"
                            Else
                                RecordBgn = "N"
                            End If
                            B4ConnMfa = Trim(Rs1.Fields("FCTY").Value)
                        End If
                        DD = DD + 1
                    Loop
                    ' The "*" mark means every item of this document has been walked; the second
                    ' pass deletes only marked rows.
                    PiHisRs.Fields("STATUS").Value = "*"
                    PiHisRs.Update()
                End If
                ' The per-document recordsets are closed and their flags reset so that the next
                ' row opens fresh ones for its own files.
                Rs1.Close()
                RsOp1 = "N"
                Rs2.Close()
                RsOp2 = "N"
                Rs3.Close()
                RsOp3 = "N"
                Rs4.Close()
                RsOp4 = "N"
            Else
                Rs2.Close()
                RsOp2 = "N"
            End If
            PiHisRs.MoveNext()
        Loop
        ' Shared recordsets opened once during the loop are closed here, guarded by their flags.
        If RsOpAuto = "Y" Then
            RsAuto.Close()
            RsOpAuto = "N"
        End If
        If RsOpQtst = "Y" Then
            RsQtst.Close()
            RsOpQtst = "N"
        End If
        If RsOpOdst = "Y" Then
            RsOdst.Close()
            RsOpOdst = "N"
        End If
        ' After a Delete, the walk restarts from the first row rather than moving on from the
        ' deleted position. The loop ends when no unmarked row is left or the table is empty.
        PiHisRs.MoveFirst()
        Do While Not PiHisRs.EOF
            If Trim(PiHisRs.Fields("STATUS").Value) = "*" Then
                PiHisRs.Delete()
                PiHisRs.Update()
                If PiHisRs.RecordCount > 0 Then
                    PiHisRs.MoveFirst()
                Else
                    Exit Do
                End If
            Else
                PiHisRs.MoveNext()
            End If
        Loop
        PiHisRs.Close()
        PiHisConn.Close()
        MsgBox("整合工作已經完成了 !!!!")
        ' The form closes before EXPALL is shown, so any later work runs from EXPALL.
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
