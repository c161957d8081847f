' Checks whether the item typed into the form's five number boxes already exists in the item
' recordset Rs1, then routes to an add or an amend; separately, it runs a batch that walks the
' order-record table and passes each unprocessed order's item lines to the history routines. Both
' methods communicate only through form-level shared state: CHK, MON, AddTrn and Rs1/Conn1 carry
' results between this code and A000ItemAdd, A000ItemAmd, CallLodrFile and MfaOdrToHistory. The
' lookup needs Rs1 already open with the indexes NBR, OURNBR, FCTYNBR, OURNB2 and PRONBR. The
' batch writes "*" into each order row's OTMKB field when it finishes that row, so a rerun skips
' rows already handled.
Imports ADODB

Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Boxes 0 to 4 are tried in order, each against its own index, and the first hit wins: CHK
    ''' records which key matched and MON takes that record's OURNBR. For example, box 0 blank, box
    ''' 1 "A12" not found and box 2 "F7" found through FCTYNBR gives CHK "FNHAVE".
    ''' </summary>
    Public Sub MEGAChkA000HaveOrNo()
        ' Because CHK starts as "NOHAVE", any path that seeks nothing, such as all five boxes
        ' blank, falls through to the new-item branch.
        CHK = "NOHAVE"
        If Trim(TxtNbr(0).Text) <> "" Then
            ' Each lookup requeries first, so rows written since Rs1 was opened can be found. It
            ' then switches the index, because Seek searches only the key of the current index.
            Rs1.Requery()
            Rs1.Index = "NBR"
            ' adSeekFirstEQ positions on the first row whose key equals the box text. A miss
            ' leaves the recordset at EOF, which is what the next test reads.
            Rs1.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                CHK = "PNHAVE"
                ' MON is read from OURNBR whichever index matched, so the code that follows gets
                ' the item's OURNBR and not the key that was typed.
                MON = Rs1.Fields("OURNBR").Value
            Else
                If Trim(TxtNbr(1).Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(TxtNbr(1).Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        CHK = "ONHAVE"
                        MON = Rs1.Fields("OURNBR").Value
                    Else
                        ' A blank box 2 here has no Else, so CHK stays "NOHAVE" and boxes 3 and 4
                        ' are left to the fallback checks after the tree.
                        If Trim(TxtNbr(2).Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "FCTYNBR"
                            Rs1.Seek(TxtNbr(2).Text, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                CHK = "FNHAVE"
                                MON = Rs1.Fields("OURNBR").Value
                            Else
                                If Trim(TxtNbr(3).Text) <> "" Then
                                    Rs1.Requery()
                                    Rs1.Index = "OURNB2"
                                    Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                                    If Rs1.EOF = False Then
                                        CHK = "O2HAVE"
                                        MON = Rs1.Fields("OURNBR").Value
                                    Else
                                        If Trim(TxtNbr(4).Text) <> "" Then
                                            Rs1.Requery()
                                            Rs1.Index = "PRONBR"
                                            Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
                                            If Rs1.EOF = False Then
                                                CHK = "PRHAVE"
                                                MON = Rs1.Fields("OURNBR").Value
                                            Else
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' With box 1 blank, this path tries box 2 and then box 3, but not box 4. A
                    ' miss on both is caught by the PRONBR fallback below.
                    If Trim(TxtNbr(2).Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTYNBR"
                        Rs1.Seek(TxtNbr(2).Text, SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            CHK = "FNHAVE"
                            MON = Rs1.Fields("OURNBR").Value
                        Else
                            If Trim(TxtNbr(3).Text) <> "" Then
                                Rs1.Requery()
                                Rs1.Index = "OURNB2"
                                Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    CHK = "O2HAVE"
                                    MON = Rs1.Fields("OURNBR").Value
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    Else
                        If Trim(TxtNbr(3).Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNB2"
                            Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                CHK = "O2HAVE"
                                MON = Rs1.Fields("OURNBR").Value
                            Else
                                CHK = "NOHAVE"
                            End If
                        Else
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        Else
            If Trim(TxtNbr(1).Text) <> "" Then
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(TxtNbr(1).Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    CHK = "ONHAVE"
                    MON = Rs1.Fields("OURNBR").Value
                Else
                    If Trim(TxtNbr(2).Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTYNBR"
                        Rs1.Seek(TxtNbr(2).Text, SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            CHK = "FNHAVE"
                            MON = Rs1.Fields("OURNBR").Value
                        Else
                            If Trim(TxtNbr(3).Text) <> "" Then
                                Rs1.Requery()
                                Rs1.Index = "OURNB2"
                                Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    CHK = "O2HAVE"
                                    MON = Rs1.Fields("OURNBR").Value
                                Else
                                    If Trim(TxtNbr(4).Text) <> "" Then
                                        Rs1.Requery()
                                        Rs1.Index = "PRONBR"
                                        Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
                                        If Rs1.EOF = False Then
                                            CHK = "PRHAVE"
                                            MON = Rs1.Fields("OURNBR").Value
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If Trim(TxtNbr(3).Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNB2"
                            Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                CHK = "O2HAVE"
                                MON = Rs1.Fields("OURNBR").Value
                            Else
                                If Trim(TxtNbr(4).Text) <> "" Then
                                    Rs1.Requery()
                                    Rs1.Index = "PRONBR"
                                    Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
                                    If Rs1.EOF = False Then
                                        CHK = "PRHAVE"
                                        MON = Rs1.Fields("OURNBR").Value
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' With boxes 0 and 1 both blank, the lookup starts at FCTYNBR with box 2.
                If Trim(TxtNbr(2).Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "FCTYNBR"
                    Rs1.Seek(TxtNbr(2).Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        CHK = "FNHAVE"
                        MON = Rs1.Fields("OURNBR").Value
                    Else
                        If Trim(TxtNbr(3).Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNB2"
                            Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                CHK = "O2HAVE"
                                MON = Rs1.Fields("OURNBR").Value
                            Else
                                If Trim(TxtNbr(4).Text) <> "" Then
                                    Rs1.Requery()
                                    Rs1.Index = "PRONBR"
                                    Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
                                    If Rs1.EOF = False Then
                                        CHK = "PRHAVE"
                                        MON = Rs1.Fields("OURNBR").Value
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    End If
                Else
                    If Trim(TxtNbr(3).Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "OURNB2"
                        Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            CHK = "O2HAVE"
                            MON = Rs1.Fields("OURNBR").Value
                        Else
                            If Trim(TxtNbr(4).Text) <> "" Then
                                Rs1.Requery()
                                Rs1.Index = "PRONBR"
                                Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    CHK = "PRHAVE"
                                    MON = Rs1.Fields("OURNBR").Value
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' A box left blank or a key not found above leaves CHK "NOHAVE"; OURNB2 and PRONBR are
        ' then tried in that order before an item counts as new.
        If CHK = "NOHAVE" And Trim(TxtNbr(3).Text) <> "" Then
            Rs1.Requery()
            Rs1.Index = "OURNB2"
            Rs1.Seek(TxtNbr(3).Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                CHK = "O2HAVE"
                MON = Rs1.Fields("OURNBR").Value
            End If
        End If
        If CHK = "NOHAVE" And Trim(TxtNbr(4).Text) <> "" Then
            Rs1.Requery()
            Rs1.Index = "PRONBR"
            Rs1.Seek(TxtNbr(4).Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                CHK = "PRHAVE"
                MON = Rs1.Fields("OURNBR").Value
            End If
        End If
        '1001228
        If CHK <> "NOHAVE" Then
            ' When Para2 is "AD", the add path is taken even though the item exists: AddTrn
            ' becomes "2" and box 1 is overwritten with the found OURNBR before A000ItemAdd runs.
            ' Any other Para2 value amends instead.
            If Para2 = "AD" Then
                AddTrn = "2"
                TxtNbr(1).Text = MON
                A000ItemAdd()
            Else
                A000ItemAmd()
            End If
        Else
            ' For a new item, box 1 is filled only when it is blank, from the first non-blank of
            ' boxes 0, 2, 3 and 4 in that order. For example, boxes 0 and 1 blank with box 2 "F7"
            ' makes box 1 "F7".
            If Trim(TxtNbr(1).Text) = "" Then
                If Trim(TxtNbr(0).Text) <> "" Then
                    TxtNbr(1).Text = TxtNbr(0).Text
                Else
                    If Trim(TxtNbr(2).Text) <> "" Then
                        TxtNbr(1).Text = TxtNbr(2).Text
                    Else
                        If Trim(TxtNbr(3).Text) <> "" Then
                            TxtNbr(1).Text = TxtNbr(3).Text
                        Else
                            If Trim(TxtNbr(4).Text) <> "" Then
                                TxtNbr(1).Text = TxtNbr(4).Text
                            Else
                                ' The message reports that every number is blank. After A000NbrAdd
                                ' returns, execution still goes on to set AddTrn "1" and call
                                ' A000ItemAdd.
                                MsgBox("所有編號都空白 !!!")
                                A000NbrAdd()
                            End If
                        End If
                    End If
                End If
                ' AddTrn "1" sets this fresh add apart from the "2" used when the item already
                ' exists. Both lines sit inside the blank-box-1 test, so they run only when box 1
                ' started blank.
                AddTrn = "1"
                A000ItemAdd()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks every row of the LODRCRD table in PROODR order. For each row with a blank OTMKB, it
    ''' loads the order's header fields into shared variables, calls CallLodrFile and sends each Rs1
    ''' line to MfaOdrToHistory, then marks the row "*". At the end it closes the connections and
    ''' hands over to CMBALL.
    ''' </summary>
    Public Sub CallLodrQtRcdFile()

        'OPEN LODR-FILE
        Call AdoLodRcrd()

        'OPEN QUOTE-FILE
        Mdb2 = LodrDir & "LODRCRD.MDB;"
        ' The table is opened by name with adCmdTableDirect so that Rs2 can use an index. The
        ' server-side keyset cursor with optimistic locking lets each row be updated in place
        ' during the walk.
        SqlString2 = "LODRCRD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The index is set before Open so that rows come back ordered by PROODR.
        Rs2.Index = "PROODR"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp2 "Y" is the shared flag that records Rs2 as open.
        RsOp2 = "Y"

        ' FF is the total shown in the progress text, and GG is the 1-based position of the
        ' current row. Every branch increments GG next to its MoveNext, which keeps the two in
        ' step.
        FF = Rs2.RecordCount
        GG = 1

        PINO = ""
        ' MoveFirst is guarded because an empty table opens at EOF, and the loop then does
        ' nothing.
        If Rs2.EOF = False Then Rs2.MoveFirst()
        Do Until Rs2.EOF
            PINO = Trim(Rs2.Fields("PROODR").Value)
            ' The form's Text shows progress: total rows, current row number and order number.
            Text = "訂單記錄檔共有 " & FF & " 筆資料 !!  目前做到 " & GG & " 筆 !! 訂單 " & PINO
            ' A non-blank OTMKB marks a row already done, so the row is only skipped.
            If Trim(Rs2.Fields("OTMKB").Value) = "" Then
                PINO = Trim(Rs2.Fields("PROODR").Value)
                ' Order numbers containing a slash or backslash are not converted. They are only
                ' marked "*" so they are not examined again.
                If InStr(1, Trim(PINO), "/") <> 0 Or InStr(1, Trim(PINO), "\") <> 0 Then
                    Rs2.Fields("OTMKB").Value = "*"
                    Rs2.Update()
                    Rs2.MoveNext()
                    GG = GG + 1
                Else
                    ' Header values are copied into shared variables, some of them twice under
                    ' different names (MODR/CSODR, MSNME/MSNAME, ODDTE/MODDT), for CallLodrFile
                    ' and the history routines to read.
                    OPINO = Trim(Rs2.Fields("PROODR").Value)
                    MODR = Trim(Rs2.Fields("ODRNBR").Value)
                    CSODR = MODR
                    MCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
                    MSNME = Trim(Rs2.Fields("CSTMSNME").Value)
                    MSNAME = Trim(Rs2.Fields("CSTMSNME").Value)
                    MCNTY = Trim(Rs2.Fields("CNTY").Value)
                    MQDLR = (Rs2.Fields("MDLR").Value)
                    MQRAT = (Rs2.Fields("RATE").Value)
                    ODDTE = Rs2.Fields("ODRDTE").Value
                    MODDT = Rs2.Fields("ODRDTE").Value
                    DLDTE = Rs2.Fields("DELDTE").Value
                    CHKDTE = Rs2.Fields("CHKDEL").Value
                    SPMK1 = Rs2.Fields("OTMKB").Value
                    'CALL ORDER-FILE (3) ITEMS
                    Call CallLodrFile()

                    ' Rs1, as left by CallLodrFile, is walked row by row. The count test keeps
                    ' MoveFirst away from an empty recordset.
                    If Rs1.RecordCount > 0 Then
                        Rs1.MoveFirst()
                        Do Until Rs1.EOF
                            ' Rs1Rec holds the current line's ITMREC for the history routines.
                            Rs1Rec = Rs1.Fields("ITMREC").Value
                            ' Only lines with UP greater than zero go to ItemToLQtstatu, while
                            ' every line goes to ItemToLOdstatu afterwards.
                            If Rs1.Fields("UP").Value > 0 Then
                                MfaOdrToHistory.ItemToLQtstatu()
                            End If
                            MfaOdrToHistory.ItemToLOdstatu()
                            Rs1.MoveNext()
                        Loop
                    End If

                    ' Rs1 and Conn1 are closed after each order, with RsOp1 set to "N", so every
                    ' order's CallLodrFile call starts from a closed recordset.
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"


                    ' The "*" is written only after all lines have been sent, so an order
                    ' interrupted partway keeps a blank OTMKB and is picked up again on the next
                    ' run.
                    Rs2.Fields("OTMKB").Value = "*"
                    Rs2.Update()
                    Rs2.MoveNext()
                    GG = GG + 1
                End If
            Else
                Rs2.MoveNext()
                GG = GG + 1
            End If
        Loop
        MsgBox("轉好了   !!!!!")
        Rs2.Close()
        Conn2.Close()
        ' The Qtst and Odst recordsets and connections are closed only when their open flags are
        ' "Y". Nothing in this method opens them.
        If RsOpQtst = "Y" Then
            RsQtst.Close()
            ConnQtst.Close()
            RsQtst = Nothing
            ConnQtst = Nothing
        End If
        If RsOpOdst = "Y" Then
            RsOdst.Close()
            ConnOdst.Close()
            RsOdst = Nothing
            ConnOdst = Nothing
        End If
        ' Once conversion ends, this form closes itself and shows CMBALL.
        Me.Close()
        CMBALL.Show()
    End Sub
End Class
