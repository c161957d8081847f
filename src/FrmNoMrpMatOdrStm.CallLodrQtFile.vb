' Carries out one step on a non-MRP material order, picked by the string Para, using recordsets
' and flags held at form level so that the screens it hands over to can keep using them.
' CallLodrQtFile opens the order's item table, the shared MAT1 totals table and the shared
' PREMASTK collection table, plus header, customer and flow tables for add and amend, and marks
' each open with its RsOp flag. It then sums the order value into MAMT and runs the mode blocks
' one after another, each as a separate If. Add and amend pass on to item screens, extend and
' close post and copy quantities, cancel and reset undo a close, and import copies items into the
' collection file without posting. The close, cancel, import and reset blocks look up the order
' header through Rs2, which this method reads but never opens, so Rs2 must already be open on that
' header table.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the order's item file (Rs1), the material totals file MAT1 (Rs4) and the stock
    ''' collection file PREMASTK (Rs15). In ODAD and ODAM it also opens three order files. It then
    ''' carries out the step named by Para. Most modes end by closing all connections, closing this
    ''' form and showing CMBALL. ODAD, ODAM, REDO with items, ODCHK, and a successful CLOSETOALL or
    ''' AFTER0SET0 leave the form open with a new display instead.
    ''' </summary>
    Public Sub CallLodrQtFile()
        ' For these modes the item file is chosen here from PINO, as MatStkOdrDir & PINO & ".MDB"
        ' with table TABLE1. Any other mode, such as ODCHK or TOHISTORY, opens whatever Mdb1 and
        ' SqlString1 the caller left set, so those must be filled before this method is called.
        If Para = "ODAD" Or Para = "ODAM" Or Para = "ODAD" Or Para = "ODAM" Or Para = "EXTEND" Or Para = "CLOSE" Or Para = "CLOSETOALL" Or Para = "AFTER0SET0" Or Para = "REDO" Or Para = "CANCEL" Then
            ' TODES is NOMRP while the item file is set up. In the ODAD and ODAM branch it is
            ' switched to ACNT before AdoLOdrAcnt, so its value when this method ends depends on
            ' the mode.
            TODES = "NOMRP"
            ' TODES is set to "NOMRP" before AllMatOdrFile is called, and MatStkOdrDir is read
            ' only after that call. Keep this order.
            Call AllMatOdrFile()
            ' The path keeps its trailing semicolon because the connection strings below append
            ' "Jet OLEDB:Database Password=" straight after Data Source. Without it, the password
            ' key would run into the file name. The same holds for every MdbN path built in this
            ' method.
            Mdb1 = MatStkOdrDir & PINO & ".MDB;"
            ' SqlString1 names a table, not a query, because every Open in this method passes
            ' adCmdTableDirect. In these modes the item table is always TABLE1, the same table
            ' name later used for the header, customer, flow and collection files.
            SqlString1 = "TABLE1"
        End If
        ' Conn1 and Rs1 are created afresh on each call and assigned to the shared fields, which
        ' the mode blocks, the methods they call and CloseRsConn then use.
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' The connection string passes the database password from PSWD. If the file at Mdb1 is
        ' missing or the password does not match, Open raises an error, and because this method
        ' has no error handler, nothing after it runs.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Each table is opened whole with adCmdTableDirect, a keyset cursor and optimistic
        ' locking. Rows can then be changed in place, and each Update writes its own row. Index is
        ' set before Open and reset after each Requery, before the Seek calls that rely on it.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' ITMREC stays the active index for the MAMT sum and for the item walks this method makes
        ' itself. The exceptions are CLOSE and CANCEL, which requery Rs1 and switch it to MATNBR
        ' before walking the items.
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' The RsOp flags mark which recordsets are open. Where this method closes a recordset by
        ' hand, it sets that flag back to "N", so the flags must stay in step with the real state.
        RsOp1 = "Y"
        ' AllMatList runs after the item file is open and before ProdDir is read for the MAT1
        ' path. This is the same call-then-build order used for every directory in this method.
        ' MatTurn is set to 1 just before the call.
        MatTurn = 1
        Call AllMatList()
        ' MAT1.MDB sits directly in ProdDir and is not named after the order, so every order
        ' closed here adds into the same ODRQ totals.
        Mdb4 = ProdDir & "MAT1.MDB;"
        ' Conn4 and Rs4 are new objects on each call and are opened on MAT1 whatever the mode. In
        ' this method only CLOSE writes to them. The other modes just close them again, either
        ' through CloseRsConn or by hand.
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        ' MAT1 is the material totals file, keyed by MATNBR. CLOSE adds each item's quantity to
        ' its ODRQ.
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString4 = "MAT1"
        Rs4.Index = "MATNBR"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        '庫存物料庫存檔
        Call AllPreStockMatOdrList()
        ' PREMASTK.MDB in StkDir holds rows for many orders. Every row this method seeks or adds
        ' carries this order's PINO in its key or in PROODR, so the copy loops only reach this
        ' order's rows.
        Mdb15 = StkDir & "PREMASTK.MDB;"
        ' PREMASTK's PINOITEM index is keyed on order number, then item record. Both copy loops
        ' seek it with {PINO, ITMREC of the item}.
        Conn15 = New ADODB.Connection
        ' Rs15 is opened for every mode, but in this method only CLOSE and CLOSETOALL write to it.
        Rs15 = New ADODB.Recordset
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString15 = "TABLE1"
        Rs15.Index = "PINOITEM"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        ' Only the add and amend modes open the order header, customer detail and LIODFLOW files.
        ' The other modes never touch Rs6, Rs7 or Rs9.
        If Para = "ODAD" Or Para = "ODAM" Then
            '訂單大表單頭檔
            PINO2 = PINO
            ' PINO2 carries the order number into the LOdrAcntDir file name below.
            TODES = "ACNT"
            ' AdoLOdrAcnt runs after TODES becomes ACNT and before LOdrAcntDir is read, the same
            ' call-then-build order used for the item file.
            Call AdoLOdrAcnt()
            ' The header file name is the order number from PINO2 plus .MDB, so each order has its
            ' own header database in LOdrAcntDir.
            Mdb6 = LOdrAcntDir & PINO2 & ".MDB;"
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Rs6 is opened with the CSTM index, Rs7 with PROODR and Rs9 with PROODRPKNO. None of
            ' these is sought in this method itself, and all three stay open for whatever runs
            ' after the ODAD or ODAM block.
            Rs6.Index = "CSTM"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
            '訂單大表明細檔
            MFA = Trim(MCSTM)
            ' MFA holds MCSTM with spaces trimmed, so the customer file name below has no padding.
            Call AdoLCstmAcnt()
            ' The customer file is named after the trimmed customer code. For example, a code
            ' stored as "C01  " opens C01.MDB in LcstmAcntDir.
            Mdb7 = LcstmAcntDir & MFA & ".MDB;"
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs7.Index = "PROODR"
            SqlString7 = "TABLE1"
            Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp7 = "Y"
            ' LIODFLOW.MDB sits in the same LOdrAcntDir as the per-order header files, but its
            ' name is fixed, so every order shares the one flow table.
            Call AdoLiodFlow()
            Mdb9 = LOdrAcntDir & "LIODFLOW.MDB;"
            Conn9 = New ADODB.Connection
            Rs9 = New ADODB.Recordset
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs9.Index = "PROODRPKNO"
            SqlString9 = "TABLE1"
            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' Rs6, Rs7 and Rs9 are marked open only on this path. In every other mode, their RsOp
            ' flags keep whatever value they had before this call.
            RsOp9 = "Y"
        End If
        ' MAMT is the order value: the sum of BEODRQ × SCST over all items, started from 0 on each
        ' call. Items of 10 at 2.5 and 4 at 3 give 25 + 12 = 37.
        MAMT = 0
        MMM = 0
        ' For an empty item table, MAMT stays 0 and the cursor is not moved.
        If Rs1.RecordCount > 0 Then
            ' MoveFirst starts the sum from the first row explicitly, rather than relying on where
            ' Open left the cursor.
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                ' BEODRQ and SCST are multiplied as they are read, so each item row needs a number
                ' in both. The product for one item, such as 10 × 2.5 = 25, goes straight into
                ' MAMT with no rounding.
                MAMT = MAMT + (Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value)
                MMM = MMM
                Rs1.MoveNext()
            Loop
            ' After the loop, Rs1 is left on the last item rather than past the end. Code that
            ' reads the current row next therefore sees a real record.
            Rs1.MoveLast()
        Else
        End If
        ' The mode checks are separate If blocks, not ElseIf. When a branch changes Para, the
        ' later checks run against the new value.
        If Para = "ODAD" Or Para = "ODAD" Then
            ' ODAD reaches LOdrQtNbrAdd with Para2 set to AD. The amend fallback further down sets
            ' the same pair before its own call.
            Para2 = "AD"
            ' ODAD goes straight to adding an item, with Para2 "AD".
            Call LOdrQtNbrAdd()
        End If
        If Para = "ODAM" Or Para = "ODAM" Then
            ' Amend mode shows the item grid only when the order has items. ShowColum, BeginShow
            ' and TxtR1Show are set before LodrQtItemShow is called.
            If Rs1.RecordCount > 0 Then
                If Para = "ODAM" Then
                    ' TxtR1Show takes the mode name itself, ODAM here and QTAM in the next block.
                    ' BeginShow and ShowColum are given the same values in both.
                    TxtR1Show = "ODAM"
                    BeginShow = "Y"
                    ' ShowColum is 10 for amend. The ODCHK shipping entry at the end of this
                    ' method uses 9 instead.
                    ShowColum = 10
                End If
                If Para = "QTAM" Then
                    TxtR1Show = "QTAM"
                    BeginShow = "Y"
                    ShowColum = 10
                End If
                ' OperMode and Para2 are both AM before LodrQtItemShow, so the item screen starts
                ' in amend mode with BeginShow set to Y.
                OperMode = "AM"
                Para2 = "AM"
                Call LodrQtItemShow()
            Else
                ' With no items, amend falls back to adding a first item, but only while CloseA is
                ' "N". Any other CloseA value blocks adding, as the comment below says.
                If CloseA = "N" Then
                    If Para = "QTAM" Then
                        ' Para changes here after the ODAD block has already been passed.
                        ' LOdrQtNbrAdd therefore runs once, from the call just below, and no later
                        ' block in this method matches ODAD.
                        Para = "QTAD"
                        Para2 = "AD"
                    End If
                    If Para = "ODAM" Then
                        Para = "ODAD"
                        Para2 = "AD"
                    End If
                    ' Both the QTAM and ODAM fallbacks reach LOdrQtNbrAdd with Para2 set to AD.
                    Call LOdrQtNbrAdd()
                Else
                    ' After this message no later block matches ODAM, so the files stay open and
                    ' the form is not closed.
                    MsgBox(" !")
                    '你已經把這張非MRP物料訂單結案了, 不可再增加新訂單項目 !!!
                End If
            End If
        End If
        ' EXTEND and CLOSE share one block. Which extra steps run is decided by Para inside it,
        ' checked after the extend.
        If Para = "CLOSE" Or Para = "EXTEND" Then
            ' Only NoMrpInStk "Y" orders are extended or closed. "S" and every other value get a
            ' message only. The value is trimmed, so a padded "Y " still counts.
            If Trim(NoMrpInStk) = "Y" Then
                ' An empty item table is refused before MMSTK is even checked, so an order with no
                ' items gets the no-data message whatever the stock state.
                If Rs1.RecordCount > 0 Then
                    ' MMSTK must be "Y", meaning material stock is open; otherwise the order is
                    ' refused with a message.
                    If MMSTK = "Y" Then
                        ' EXTEND and CLOSE both run the extend first. CLOSE then posts quantities,
                        ' stamps the header and copies items on top of that result.
                        Call DoNoMrpMatodrExtend()
                        ' For EXTEND, the only step after the extend is this message. The files
                        ' are then closed below, like every other CLOSE or EXTEND outcome.
                        If Para = "EXTEND" Then
                            MsgBox("非 MRP 物料訂單 " & MAODR & " 已經展好了 !!!")
                        End If
                        ' After the extend, CLOSE runs three steps in this order: it adds each
                        ' item's quantity to MAT1, stamps the header with the close date and time,
                        ' and copies positive items into PREMASTK. An error partway through leaves
                        ' the earlier steps already written.
                        If Para = "CLOSE" Then
                            ' Rs1 is requeried so the posting reads the rows as the extend left
                            ' them. It then walks them by the MATNBR index.
                            Rs1.Requery()
                            Rs1.Index = "MATNBR"
                            Rs1.MoveFirst()
                            Do Until Rs1.EOF
                                ' MATN holds the material number used as the Seek key for MAT1,
                                ' and it is overwritten for each item.
                                MATN = Rs1.Fields("MATNBR").Value
                                ' MADDQ is BEODRQ rounded to at most four decimals and kept as
                                ' text. For example, 12.345678 becomes "12.3457" and 5 becomes
                                ' "5".
                                MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                                ' Rs4 is requeried before each seek, so an item sees the ODRQ
                                ' saved for an earlier item of the same material. For example, two
                                ' items of 3 and 4.5 on a material with ODRQ 10 leave it at 17.5.
                                Rs4.Requery()
                                Rs4.Index = "MATNBR"
                                ' Seek with adSeekFirstEQ lands on the first MAT1 row whose MATNBR
                                ' equals MATN, or leaves Rs4 at EOF when no such row exists.
                                Rs4.Seek(MATN, SeekEnum.adSeekFirstEQ)
                                If Rs4.EOF = False Then
                                    ' ODRQ in MAT1 grows by the item's quantity, with both sides
                                    ' rounded to four decimals. ODRQ 100 plus MADDQ "12.5" gives
                                    ' 112.5. An item whose material is not found in MAT1 adds
                                    ' nothing there.
                                    Rs4.Fields("ODRQ").Value = CDbl(Format(Rs4.Fields("ODRQ").Value, "####0.####")) + CDbl(Format(MADDQ, "####0.####"))
                                    '非MRP物料下訂量
                                    Rs4.Update()
                                End If
                                ' MRPCLOSEBEODRQ keeps the quantity counted for the item at close.
                                ' It is written even when the material was not found in MAT1.
                                Rs1.Fields("MRPCLOSEBEODRQ").Value = MADDQ
                                ' Each item is saved with its MRPCLOSEBEODRQ before the cursor
                                ' moves on. By the end of the loop, every item carries the
                                ' quantity that was counted for it at close.
                                Rs1.Update()
                                Rs1.MoveNext()
                            Loop
                            ' Requery lets the header lookup see any change saved to the header
                            ' table since Rs2 was opened.
                            Rs2.Requery()
                            Rs2.Index = "MAODNBR"
                            ' The order's header row is looked up by MAODNBR = PINO. If it is
                            ' missing, no close date or time is stored, but the items are still
                            ' posted and copied.
                            Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF = False Then
                                ' MRPCLOSE gets today's date, and MRPTIME gets the time as six
                                ' digits in HHmmss form. For example, 14:05:09 is stored as
                                ' "140509".
                                Rs2.Fields("MRPCLOSE").Value = Today()
                                Rs2.Fields("MRPTIME").Value = Format(TimeOfDay.ToString("HHmmss"), "")
                                ' Only MRPCLOSE and MRPTIME change in the header row here. CANCEL
                                ' later sets both back to 0.
                                Rs2.Update()
                            End If
                            'copy rs1 older records to rs15 new record
                            Rs1.MoveFirst()
                            ' The copy walks Rs1 again from the first row, still using the MATNBR
                            ' index set above.
                            Do Until Rs1.EOF
                                ' Only items with a positive BEODRQ reach the collection file.
                                ' Items with zero or negative BEODRQ are skipped.
                                If Rs1.Fields("BEODRQ").Value > 0 Then
                                    ' Rs1Rec is the item's own ITMREC. It serves as the second
                                    ' seek key and as ODRITEM in a new row, so the link between a
                                    ' collection row and its item depends on ITMREC staying the
                                    ' same in the item file.
                                    Rs1Rec = Rs1.Fields("ITMREC").Value
                                    ' MATN is refreshed here but not used by the copy, because the
                                    ' seek goes by PINO and Rs1Rec only.
                                    MATN = Rs1.Fields("MATNBR").Value
                                    ' Requery on every item makes a row added for an earlier item
                                    ' visible to this seek. It also brings RecordCount up to date,
                                    ' and a new row's ITMREC is taken from that count.
                                    Rs15.Requery()
                                    Rs15.Index = "PINOITEM"
                                    ' The key array must follow the PINOITEM index order: order
                                    ' number first, then the item's ITMREC.
                                    Rs15.Seek(New Object() {PINO, Rs1Rec}, SeekEnum.adSeekFirstEQ)
                                    ' EOF after the seek means this order has no row yet for this
                                    ' item, so one is created. Otherwise the existing row is
                                    ' overwritten, so running CLOSE again on the same order
                                    ' updates rows rather than adding duplicates.
                                    If Rs15.EOF Then
                                        Rs15.AddNew()
                                        ' A new row first gets "" in every adVarWChar column and 0
                                        ' in every other column, and is saved. That way no column
                                        ' is left null before the real values are copied in.
                                        For I = 0 To Rs15.Fields.Count - 1
                                            If Rs15.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs15.Fields(I).Value = ""
                                            Else
                                                Rs15.Fields(I).Value = 0
                                            End If
                                        Next I
                                        ' This first Update saves the blank row, so the
                                        ' RecordCount read next already counts it. For example, 41
                                        ' rows before AddNew give the new row ITMREC 42.
                                        Rs15.Update()
                                        '以上增加 Rs15 的記錄
                                        Rs15.Fields("ITMREC").Value = Rs15.RecordCount
                                        ' PROODR and ODRITEM tie the row to this order and its
                                        ' item. They are written only when the row is created.
                                        Rs15.Fields("PROODR").Value = PINO
                                        ' ODRITEM takes the item's ITMREC from the order file,
                                        ' while the row's own ITMREC counts rows in PREMASTK, so
                                        ' the two numbers generally differ.
                                        Rs15.Fields("ODRITEM").Value = Rs1Rec
                                        ' This column list must match in all four copies: new row
                                        ' and existing row, in CLOSE and in CLOSETOALL. A column
                                        ' left out of one copy is not carried over on that path.
                                        Rs15.Fields("MATNBR").Value = Rs1.Fields("MATNBR").Value
                                        ' Both PREMASTK and the item table must have every column
                                        ' named in this list, because Fields raises an error for a
                                        ' name the recordset does not have.
                                        Rs15.Fields("NBR").Value = Rs1.Fields("NBR").Value
                                        Rs15.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                                        Rs15.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
                                        Rs15.Fields("GMODELNBR").Value = Rs1.Fields("GMODELNBR").Value
                                        Rs15.Fields("GMAKENBR").Value = Rs1.Fields("GMAKENBR").Value
                                        Rs15.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                                        Rs15.Fields("YEA").Value = Rs1.Fields("YEA").Value
                                        Rs15.Fields("DESCODE").Value = Rs1.Fields("DESCODE").Value
                                        Rs15.Fields("CODE1TO3").Value = Rs1.Fields("CODE1TO3").Value
                                        Rs15.Fields("MATCODE").Value = Rs1.Fields("MATCODE").Value
                                        Rs15.Fields("MATNME01").Value = Rs1.Fields("MATNME01").Value
                                        Rs15.Fields("MATNME02").Value = Rs1.Fields("MATNME02").Value
                                        Rs15.Fields("MATNME03").Value = Rs1.Fields("MATNME03").Value
                                        Rs15.Fields("MATNME04").Value = Rs1.Fields("MATNME04").Value
                                        Rs15.Fields("MATNME05").Value = Rs1.Fields("MATNME05").Value
                                        Rs15.Fields("MATNME06").Value = Rs1.Fields("MATNME06").Value
                                        Rs15.Fields("MATNME07").Value = Rs1.Fields("MATNME07").Value
                                        Rs15.Fields("MATNME08").Value = Rs1.Fields("MATNME08").Value
                                        Rs15.Fields("MATNME09").Value = Rs1.Fields("MATNME09").Value
                                        Rs15.Fields("MATNME10").Value = Rs1.Fields("MATNME10").Value
                                        Rs15.Fields("MATNME11").Value = Rs1.Fields("MATNME11").Value
                                        Rs15.Fields("MATNME12").Value = Rs1.Fields("MATNME12").Value
                                        Rs15.Fields("MATNME13").Value = Rs1.Fields("MATNME13").Value
                                        Rs15.Fields("MATNME14").Value = Rs1.Fields("MATNME14").Value
                                        Rs15.Fields("MATNME15").Value = Rs1.Fields("MATNME15").Value
                                        Rs15.Fields("MATNME16").Value = Rs1.Fields("MATNME16").Value
                                        Rs15.Fields("MATNME17").Value = Rs1.Fields("MATNME17").Value
                                        Rs15.Fields("MATNME18").Value = Rs1.Fields("MATNME18").Value
                                        Rs15.Fields("MATNME19").Value = Rs1.Fields("MATNME19").Value
                                        Rs15.Fields("MATNME20").Value = Rs1.Fields("MATNME20").Value
                                        Rs15.Fields("MATNME21").Value = Rs1.Fields("MATNME21").Value
                                        Rs15.Fields("MATNME22").Value = Rs1.Fields("MATNME22").Value
                                        Rs15.Fields("MATNME23").Value = Rs1.Fields("MATNME23").Value
                                        Rs15.Fields("MATNME24").Value = Rs1.Fields("MATNME24").Value
                                        Rs15.Fields("MATNME25").Value = Rs1.Fields("MATNME25").Value
                                        ' The M, G and T length, width and height triples are
                                        ' copied as stored, with no unit change or rounding.
                                        Rs15.Fields("MLEN").Value = Rs1.Fields("MLEN").Value
                                        Rs15.Fields("MWID").Value = Rs1.Fields("MWID").Value
                                        Rs15.Fields("MHIG").Value = Rs1.Fields("MHIG").Value
                                        Rs15.Fields("GLEN").Value = Rs1.Fields("GLEN").Value
                                        Rs15.Fields("GWID").Value = Rs1.Fields("GWID").Value
                                        Rs15.Fields("GHIG").Value = Rs1.Fields("GHIG").Value
                                        Rs15.Fields("TLEN").Value = Rs1.Fields("TLEN").Value
                                        Rs15.Fields("TWID").Value = Rs1.Fields("TWID").Value
                                        Rs15.Fields("THIG").Value = Rs1.Fields("THIG").Value
                                        Rs15.Fields("MANW").Value = Rs1.Fields("MANW").Value
                                        Rs15.Fields("MAGW").Value = Rs1.Fields("MAGW").Value
                                        Rs15.Fields("MACST").Value = Rs1.Fields("MACST").Value
                                        Rs15.Fields("NOWCST").Value = Rs1.Fields("NOWCST").Value
                                        Rs15.Fields("MODELKIND").Value = Rs1.Fields("MODELKIND").Value
                                        Rs15.Fields("MODELSTATUS").Value = Rs1.Fields("MODELSTATUS").Value
                                        Rs15.Fields("CMBMODEL").Value = Rs1.Fields("CMBMODEL").Value
                                        Rs15.Fields("CMDMODENBR").Value = Rs1.Fields("CMDMODENBR").Value
                                        Rs15.Fields("CMBMODESTAT").Value = Rs1.Fields("CMBMODESTAT").Value
                                        Rs15.Fields("CACTYPE").Value = Rs1.Fields("CACTYPE").Value
                                        Rs15.Fields("PUNIT").Value = Rs1.Fields("PUNIT").Value
                                        Rs15.Fields("ATTR").Value = Rs1.Fields("ATTR").Value
                                        Rs15.Fields("STEP").Value = Rs1.Fields("STEP").Value
                                        Rs15.Fields("LSTEP").Value = Rs1.Fields("LSTEP").Value
                                        Rs15.Fields("UPNBR").Value = Rs1.Fields("UPNBR").Value
                                        Rs15.Fields("USTEP").Value = Rs1.Fields("USTEP").Value
                                        Rs15.Fields("PH").Value = Rs1.Fields("PH").Value
                                        Rs15.Fields("AORB").Value = Rs1.Fields("AORB").Value
                                        Rs15.Fields("MAMK").Value = Rs1.Fields("MAMK").Value
                                        Rs15.Fields("CHKOK").Value = Rs1.Fields("CHKOK").Value
                                        Rs15.Fields("CHKOKB").Value = Rs1.Fields("CHKOKB").Value
                                        Rs15.Fields("ACQ").Value = Rs1.Fields("ACQ").Value
                                        Rs15.Fields("PACQ").Value = Rs1.Fields("PACQ").Value
                                        Rs15.Fields("STKQ").Value = Rs1.Fields("STKQ").Value
                                        Rs15.Fields("OPSTKQ").Value = Rs1.Fields("OPSTKQ").Value
                                        Rs15.Fields("NMRPSTQ").Value = Rs1.Fields("NMRPSTQ").Value
                                        Rs15.Fields("AVSTKQ").Value = Rs1.Fields("AVSTKQ").Value
                                        Rs15.Fields("AVRESQ").Value = Rs1.Fields("AVRESQ").Value
                                        ' ODRQ here is the item's own value from the order file,
                                        ' not the MAT1 total raised in the posting loop above.
                                        Rs15.Fields("ODRQ").Value = Rs1.Fields("ODRQ").Value
                                        ' BEODRQ is copied as its raw value. It is not the MADDQ
                                        ' text, rounded to four decimals, that was posted to MAT1
                                        ' and stored in MRPCLOSEBEODRQ.
                                        Rs15.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ").Value
                                        Rs15.Fields("PBODQ").Value = Rs1.Fields("PBODQ").Value
                                        Rs15.Fields("BADQ").Value = Rs1.Fields("BADQ").Value
                                        Rs15.Fields("LINDTE").Value = Rs1.Fields("LINDTE").Value
                                        Rs15.Fields("LSTKQ").Value = Rs1.Fields("LSTKQ").Value
                                        Rs15.Fields("HSTKQ").Value = Rs1.Fields("HSTKQ").Value
                                        Rs15.Fields("SRESQ").Value = Rs1.Fields("SRESQ").Value
                                        Rs15.Fields("LPHQ").Value = Rs1.Fields("LPHQ").Value
                                        Rs15.Fields("OUTQ").Value = Rs1.Fields("OUTQ").Value
                                        Rs15.Fields("LODTE").Value = Rs1.Fields("LODTE").Value
                                        Rs15.Fields("NORTNQ").Value = Rs1.Fields("NORTNQ").Value
                                        Rs15.Fields("RTNQ").Value = Rs1.Fields("RTNQ").Value
                                        Rs15.Fields("RTNDTE").Value = Rs1.Fields("RTNDTE").Value
                                        Rs15.Fields("POSA").Value = Rs1.Fields("POSA").Value
                                        Rs15.Fields("POSB").Value = Rs1.Fields("POSB").Value
                                        Rs15.Fields("POSC").Value = Rs1.Fields("POSC").Value
                                        Rs15.Fields("HSMRK").Value = Rs1.Fields("HSMRK").Value
                                        Rs15.Fields("SFTMRK").Value = Rs1.Fields("SFTMRK").Value
                                        Rs15.Fields("SCSTDLR").Value = Rs1.Fields("SCSTDLR").Value
                                        Rs15.Fields("DLRRATE").Value = Rs1.Fields("DLRRATE").Value
                                        Rs15.Fields("SCST").Value = Rs1.Fields("SCST").Value
                                        Rs15.Fields("SFCTY").Value = Rs1.Fields("SFCTY").Value
                                        Rs15.Fields("INSP").Value = Rs1.Fields("INSP").Value
                                        Rs15.Fields("SFN").Value = Rs1.Fields("SFN").Value
                                        Rs15.Fields("FROMFA").Value = Rs1.Fields("FROMFA").Value
                                        Rs15.Fields("TOFA").Value = Rs1.Fields("TOFA").Value
                                        Rs15.Fields("CHO1").Value = Rs1.Fields("CHO1").Value
                                        Rs15.Fields("CHO2").Value = Rs1.Fields("CHO2").Value
                                        ' The five BQ, DT, RTNQ and BADQ slots are copied as they
                                        ' stand at close. CANCEL later refuses to undo the close
                                        ' while any item in the order file has a nonzero BQ slot.
                                        Rs15.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
                                        Rs15.Fields("DT01").Value = Rs1.Fields("DT01").Value
                                        Rs15.Fields("RTNQ01").Value = Rs1.Fields("RTNQ01").Value
                                        Rs15.Fields("BADQ01").Value = Rs1.Fields("BADQ01").Value
                                        Rs15.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
                                        Rs15.Fields("DT02").Value = Rs1.Fields("DT02").Value
                                        Rs15.Fields("RTNQ02").Value = Rs1.Fields("RTNQ02").Value
                                        Rs15.Fields("BADQ02").Value = Rs1.Fields("BADQ02").Value
                                        Rs15.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
                                        Rs15.Fields("DT03").Value = Rs1.Fields("DT03").Value
                                        Rs15.Fields("RTNQ03").Value = Rs1.Fields("RTNQ03").Value
                                        Rs15.Fields("BADQ03").Value = Rs1.Fields("BADQ03").Value
                                        Rs15.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
                                        Rs15.Fields("DT04").Value = Rs1.Fields("DT04").Value
                                        Rs15.Fields("RTNQ04").Value = Rs1.Fields("RTNQ04").Value
                                        Rs15.Fields("BADQ04").Value = Rs1.Fields("BADQ04").Value
                                        Rs15.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
                                        Rs15.Fields("DT05").Value = Rs1.Fields("DT05").Value
                                        Rs15.Fields("RTNQ05").Value = Rs1.Fields("RTNQ05").Value
                                        Rs15.Fields("BADQ05").Value = Rs1.Fields("BADQ05").Value
                                        Rs15.Fields("PRDQ01").Value = Rs1.Fields("PRDQ01").Value
                                        Rs15.Fields("PRDQ02").Value = Rs1.Fields("PRDQ02").Value
                                        Rs15.Fields("PRDQ03").Value = Rs1.Fields("PRDQ03").Value
                                        Rs15.Fields("PRDQ04").Value = Rs1.Fields("PRDQ04").Value
                                        Rs15.Fields("PRDQ05").Value = Rs1.Fields("PRDQ05").Value
                                        Rs15.Fields("TEMPCANPRDQ").Value = Rs1.Fields("TEMPCANPRDQ").Value
                                        Rs15.Fields("TEMPUSEDQ").Value = Rs1.Fields("TEMPUSEDQ").Value
                                        Rs15.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
                                        Rs15.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
                                        Rs15.Fields("DELDTE").Value = Rs1.Fields("DELDTE").Value
                                        Rs15.Fields("IMPCNTY").Value = Rs1.Fields("IMPCNTY").Value
                                        Rs15.Fields("STDPKQ").Value = Rs1.Fields("STDPKQ").Value
                                        ' A single Update saves all the copied columns of the new
                                        ' row together.
                                        Rs15.Update()
                                    Else
                                        '存在則將對應的記錄轉入
                                        For I = 0 To Rs15.Fields.Count - 1
                                            ' For an existing row, only null columns are filled
                                            ' with "" or 0, each saved at once, so the copy below
                                            ' writes over a row with no nulls. ITMREC, PROODR and
                                            ' ODRITEM are not copied again and keep the values
                                            ' they got when the row was created.
                                            If IsDBNull(Rs15.Fields(I).Value) Then
                                                If Rs15.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                    Rs15.Fields(I).Value = ""
                                                Else
                                                    Rs15.Fields(I).Value = 0
                                                End If
                                                ' Each null column is saved as soon as it is filled,
                                                ' so a row with three null columns is written three
                                                ' times before the copy starts.
                                                Rs15.Update()
                                            End If
                                        Next I
                                        '以下, rs1 的資料搬到 rs15
                                        Rs15.Fields("MATNBR").Value = Rs1.Fields("MATNBR").Value
                                        Rs15.Fields("NBR").Value = Rs1.Fields("NBR").Value
                                        Rs15.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                                        Rs15.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
                                        Rs15.Fields("GMODELNBR").Value = Rs1.Fields("GMODELNBR").Value
                                        Rs15.Fields("GMAKENBR").Value = Rs1.Fields("GMAKENBR").Value
                                        Rs15.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                                        Rs15.Fields("YEA").Value = Rs1.Fields("YEA").Value
                                        Rs15.Fields("DESCODE").Value = Rs1.Fields("DESCODE").Value
                                        Rs15.Fields("CODE1TO3").Value = Rs1.Fields("CODE1TO3").Value
                                        Rs15.Fields("MATCODE").Value = Rs1.Fields("MATCODE").Value
                                        Rs15.Fields("MATNME01").Value = Rs1.Fields("MATNME01").Value
                                        Rs15.Fields("MATNME02").Value = Rs1.Fields("MATNME02").Value
                                        Rs15.Fields("MATNME03").Value = Rs1.Fields("MATNME03").Value
                                        Rs15.Fields("MATNME04").Value = Rs1.Fields("MATNME04").Value
                                        Rs15.Fields("MATNME05").Value = Rs1.Fields("MATNME05").Value
                                        Rs15.Fields("MATNME06").Value = Rs1.Fields("MATNME06").Value
                                        Rs15.Fields("MATNME07").Value = Rs1.Fields("MATNME07").Value
                                        Rs15.Fields("MATNME08").Value = Rs1.Fields("MATNME08").Value
                                        Rs15.Fields("MATNME09").Value = Rs1.Fields("MATNME09").Value
                                        Rs15.Fields("MATNME10").Value = Rs1.Fields("MATNME10").Value
                                        Rs15.Fields("MATNME11").Value = Rs1.Fields("MATNME11").Value
                                        Rs15.Fields("MATNME12").Value = Rs1.Fields("MATNME12").Value
                                        Rs15.Fields("MATNME13").Value = Rs1.Fields("MATNME13").Value
                                        Rs15.Fields("MATNME14").Value = Rs1.Fields("MATNME14").Value
                                        Rs15.Fields("MATNME15").Value = Rs1.Fields("MATNME15").Value
                                        Rs15.Fields("MATNME16").Value = Rs1.Fields("MATNME16").Value
                                        Rs15.Fields("MATNME17").Value = Rs1.Fields("MATNME17").Value
                                        Rs15.Fields("MATNME18").Value = Rs1.Fields("MATNME18").Value
                                        Rs15.Fields("MATNME19").Value = Rs1.Fields("MATNME19").Value
                                        Rs15.Fields("MATNME20").Value = Rs1.Fields("MATNME20").Value
                                        Rs15.Fields("MATNME21").Value = Rs1.Fields("MATNME21").Value
                                        Rs15.Fields("MATNME22").Value = Rs1.Fields("MATNME22").Value
                                        Rs15.Fields("MATNME23").Value = Rs1.Fields("MATNME23").Value
                                        Rs15.Fields("MATNME24").Value = Rs1.Fields("MATNME24").Value
                                        Rs15.Fields("MATNME25").Value = Rs1.Fields("MATNME25").Value
                                        Rs15.Fields("MLEN").Value = Rs1.Fields("MLEN").Value
                                        Rs15.Fields("MWID").Value = Rs1.Fields("MWID").Value
                                        Rs15.Fields("MHIG").Value = Rs1.Fields("MHIG").Value
                                        Rs15.Fields("GLEN").Value = Rs1.Fields("GLEN").Value
                                        Rs15.Fields("GWID").Value = Rs1.Fields("GWID").Value
                                        Rs15.Fields("GHIG").Value = Rs1.Fields("GHIG").Value
                                        Rs15.Fields("TLEN").Value = Rs1.Fields("TLEN").Value
                                        Rs15.Fields("TWID").Value = Rs1.Fields("TWID").Value
                                        Rs15.Fields("THIG").Value = Rs1.Fields("THIG").Value
                                        Rs15.Fields("MANW").Value = Rs1.Fields("MANW").Value
                                        Rs15.Fields("MAGW").Value = Rs1.Fields("MAGW").Value
                                        Rs15.Fields("MACST").Value = Rs1.Fields("MACST").Value
                                        Rs15.Fields("NOWCST").Value = Rs1.Fields("NOWCST").Value
                                        Rs15.Fields("MODELKIND").Value = Rs1.Fields("MODELKIND").Value
                                        Rs15.Fields("MODELSTATUS").Value = Rs1.Fields("MODELSTATUS").Value
                                        Rs15.Fields("CMBMODEL").Value = Rs1.Fields("CMBMODEL").Value
                                        Rs15.Fields("CMDMODENBR").Value = Rs1.Fields("CMDMODENBR").Value
                                        Rs15.Fields("CMBMODESTAT").Value = Rs1.Fields("CMBMODESTAT").Value
                                        Rs15.Fields("CACTYPE").Value = Rs1.Fields("CACTYPE").Value
                                        Rs15.Fields("PUNIT").Value = Rs1.Fields("PUNIT").Value
                                        Rs15.Fields("ATTR").Value = Rs1.Fields("ATTR").Value
                                        Rs15.Fields("STEP").Value = Rs1.Fields("STEP").Value
                                        Rs15.Fields("LSTEP").Value = Rs1.Fields("LSTEP").Value
                                        Rs15.Fields("UPNBR").Value = Rs1.Fields("UPNBR").Value
                                        Rs15.Fields("USTEP").Value = Rs1.Fields("USTEP").Value
                                        Rs15.Fields("PH").Value = Rs1.Fields("PH").Value
                                        Rs15.Fields("AORB").Value = Rs1.Fields("AORB").Value
                                        Rs15.Fields("MAMK").Value = Rs1.Fields("MAMK").Value
                                        Rs15.Fields("CHKOK").Value = Rs1.Fields("CHKOK").Value
                                        Rs15.Fields("CHKOKB").Value = Rs1.Fields("CHKOKB").Value
                                        Rs15.Fields("ACQ").Value = Rs1.Fields("ACQ").Value
                                        Rs15.Fields("PACQ").Value = Rs1.Fields("PACQ").Value
                                        Rs15.Fields("STKQ").Value = Rs1.Fields("STKQ").Value
                                        Rs15.Fields("OPSTKQ").Value = Rs1.Fields("OPSTKQ").Value
                                        Rs15.Fields("NMRPSTQ").Value = Rs1.Fields("NMRPSTQ").Value
                                        Rs15.Fields("AVSTKQ").Value = Rs1.Fields("AVSTKQ").Value
                                        Rs15.Fields("AVRESQ").Value = Rs1.Fields("AVRESQ").Value
                                        Rs15.Fields("ODRQ").Value = Rs1.Fields("ODRQ").Value
                                        Rs15.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ").Value
                                        Rs15.Fields("PBODQ").Value = Rs1.Fields("PBODQ").Value
                                        Rs15.Fields("BADQ").Value = Rs1.Fields("BADQ").Value
                                        Rs15.Fields("LINDTE").Value = Rs1.Fields("LINDTE").Value
                                        Rs15.Fields("LSTKQ").Value = Rs1.Fields("LSTKQ").Value
                                        Rs15.Fields("HSTKQ").Value = Rs1.Fields("HSTKQ").Value
                                        Rs15.Fields("SRESQ").Value = Rs1.Fields("SRESQ").Value
                                        Rs15.Fields("LPHQ").Value = Rs1.Fields("LPHQ").Value
                                        Rs15.Fields("OUTQ").Value = Rs1.Fields("OUTQ").Value
                                        Rs15.Fields("LODTE").Value = Rs1.Fields("LODTE").Value
                                        Rs15.Fields("NORTNQ").Value = Rs1.Fields("NORTNQ").Value
                                        Rs15.Fields("RTNQ").Value = Rs1.Fields("RTNQ").Value
                                        Rs15.Fields("RTNDTE").Value = Rs1.Fields("RTNDTE").Value
                                        Rs15.Fields("POSA").Value = Rs1.Fields("POSA").Value
                                        Rs15.Fields("POSB").Value = Rs1.Fields("POSB").Value
                                        Rs15.Fields("POSC").Value = Rs1.Fields("POSC").Value
                                        Rs15.Fields("HSMRK").Value = Rs1.Fields("HSMRK").Value
                                        Rs15.Fields("SFTMRK").Value = Rs1.Fields("SFTMRK").Value
                                        Rs15.Fields("SCSTDLR").Value = Rs1.Fields("SCSTDLR").Value
                                        Rs15.Fields("DLRRATE").Value = Rs1.Fields("DLRRATE").Value
                                        Rs15.Fields("SCST").Value = Rs1.Fields("SCST").Value
                                        Rs15.Fields("SFCTY").Value = Rs1.Fields("SFCTY").Value
                                        Rs15.Fields("INSP").Value = Rs1.Fields("INSP").Value
                                        Rs15.Fields("SFN").Value = Rs1.Fields("SFN").Value
                                        Rs15.Fields("FROMFA").Value = Rs1.Fields("FROMFA").Value
                                        Rs15.Fields("TOFA").Value = Rs1.Fields("TOFA").Value
                                        Rs15.Fields("CHO1").Value = Rs1.Fields("CHO1").Value
                                        Rs15.Fields("CHO2").Value = Rs1.Fields("CHO2").Value
                                        Rs15.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
                                        Rs15.Fields("DT01").Value = Rs1.Fields("DT01").Value
                                        Rs15.Fields("RTNQ01").Value = Rs1.Fields("RTNQ01").Value
                                        Rs15.Fields("BADQ01").Value = Rs1.Fields("BADQ01").Value
                                        Rs15.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
                                        Rs15.Fields("DT02").Value = Rs1.Fields("DT02").Value
                                        Rs15.Fields("RTNQ02").Value = Rs1.Fields("RTNQ02").Value
                                        Rs15.Fields("BADQ02").Value = Rs1.Fields("BADQ02").Value
                                        Rs15.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
                                        Rs15.Fields("DT03").Value = Rs1.Fields("DT03").Value
                                        Rs15.Fields("RTNQ03").Value = Rs1.Fields("RTNQ03").Value
                                        Rs15.Fields("BADQ03").Value = Rs1.Fields("BADQ03").Value
                                        Rs15.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
                                        Rs15.Fields("DT04").Value = Rs1.Fields("DT04").Value
                                        Rs15.Fields("RTNQ04").Value = Rs1.Fields("RTNQ04").Value
                                        Rs15.Fields("BADQ04").Value = Rs1.Fields("BADQ04").Value
                                        Rs15.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
                                        Rs15.Fields("DT05").Value = Rs1.Fields("DT05").Value
                                        Rs15.Fields("RTNQ05").Value = Rs1.Fields("RTNQ05").Value
                                        Rs15.Fields("BADQ05").Value = Rs1.Fields("BADQ05").Value
                                        Rs15.Fields("PRDQ01").Value = Rs1.Fields("PRDQ01").Value
                                        Rs15.Fields("PRDQ02").Value = Rs1.Fields("PRDQ02").Value
                                        Rs15.Fields("PRDQ03").Value = Rs1.Fields("PRDQ03").Value
                                        Rs15.Fields("PRDQ04").Value = Rs1.Fields("PRDQ04").Value
                                        Rs15.Fields("PRDQ05").Value = Rs1.Fields("PRDQ05").Value
                                        Rs15.Fields("TEMPCANPRDQ").Value = Rs1.Fields("TEMPCANPRDQ").Value
                                        Rs15.Fields("TEMPUSEDQ").Value = Rs1.Fields("TEMPUSEDQ").Value
                                        Rs15.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
                                        Rs15.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
                                        Rs15.Fields("DELDTE").Value = Rs1.Fields("DELDTE").Value
                                        Rs15.Fields("IMPCNTY").Value = Rs1.Fields("IMPCNTY").Value
                                        Rs15.Fields("STDPKQ").Value = Rs1.Fields("STDPKQ").Value
                                        ' This Update writes the copied values over the existing
                                        ' row. Columns left out of the list keep whatever the row
                                        ' already held.
                                        Rs15.Update()
                                    End If
                                End If
                                ' The cursor moves on for every item, including those skipped for
                                ' a BEODRQ of zero or less.
                                Rs1.MoveNext()
                            Loop
                            ' This message follows both loops whether or not any item was copied,
                            ' for example even when every BEODRQ is 0.
                            MsgBox("非 MRP 物料訂單 " & MAODR & " 已經結案了 !!  各 ITEM 的數量已經列入 MRP 的考慮範圍了 !!")
                        End If
                    Else
                        ' When MMSTK is not Y, no extend, posting or copy has run yet, because
                        ' this check comes before DoNoMrpMatodrExtend.
                        MsgBox("目前物料庫存尚未開放 !!  無法結案 !!!")
                    End If
                Else
                    ' An order with no items is refused in the same way for EXTEND and for CLOSE.
                    MsgBox("此張非 MRP 物料訂單沒有任何一筆資料, 無案可結 !!")
                End If
            Else
                ' S and any value other than Y get different messages, but both stop before any
                ' file is changed.
                If Trim(NoMrpInStk) = "S" Then
                    MsgBox("此張非 MRP 物料訂單是庫存訂單, 不必結案或展開 !!")
                Else
                    MsgBox("此張非 MRP 物料訂單不入總物料庫存, 不必結案或展開 !!")
                End If
            End If
            ' Every CLOSE or EXTEND outcome ends here, including each refusal. All connections are
            ' closed, the form closes and CMBALL is shown.
            Call CloseRsConn()
            ' Me.Close comes after CloseRsConn, so the form closes with its recordsets already
            ' shut, and CMBALL is shown last.
            Me.Close()
            CMBALL.Show()
        End If
        If Para = "REDO" Then
            ' REDO checks only RecordCount. Unlike CLOSE and EXTEND, it does not look at
            ' NoMrpInStk or MMSTK.
            If Rs1.RecordCount > 0 Then
                ' With items, REDO hands over to DoNoMrpMatodrExtendReDo and leaves the form open.
                ' An empty table only shows a message and leaves.
                Call DoNoMrpMatodrExtendReDo()
            Else
                MsgBox("沒有資料 !")
                ' An empty REDO closes everything down in the same way as the refusals above.
                Call CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
        If Para = "CANCEL" Then
            ' A close may be undone only while no item has a receipt. Any nonzero value in BQ01 to
            ' BQ05 blocks it, and the scan stops at the first one found. CanDoOrNo starts at "Y",
            ' so items without receipts never block.
            CanDoOrNo = "Y"
            ' Requery makes the scan see the item rows as they are stored now, including any
            ' receipts saved after Rs1 was opened in this method.
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            ' An empty table skips the scan, so CanDoOrNo stays Y and an order with no items can
            ' always be cancelled.
            If Rs1.EOF = False Then Rs1.MoveFirst()
            Do Until Rs1.EOF
                ' Items are checked slot by slot. An item with BQ02 of 5 and the rest 0 blocks the
                ' cancel, while one with all five at 0 passes. RTNQ and BADQ are not looked at.
                If Rs1.Fields("BQ01").Value <> 0 Or Rs1.Fields("BQ02").Value <> 0 Or Rs1.Fields("BQ03").Value <> 0 Or Rs1.Fields("BQ04").Value <> 0 Or Rs1.Fields("BQ05").Value <> 0 Then
                    CanDoOrNo = "N"
                    Exit Do
                End If
                Rs1.MoveNext()
            Loop
            ' Any value other than Y is treated as blocked.
            If CanDoOrNo <> "Y" Then
                MsgBox("此張 非 MRP 訂單  " & PINO & "已經有入庫了 !! 請將庫存全退掉再來做撤銷 !!")
                ' A blocked cancel changes nothing and closes down straight away.
                Call CloseRsConn()
                Me.Close()
                CMBALL.Show()
            Else
                ' GG1 holds the answer from the YesNo box, and only Yes goes on to change
                ' anything.
                GG1 = MsgBox("你確定要撤銷這張訂單的結案 ! 是點 [Y] , 否點 [N] ", MsgBoxStyle.YesNo)
                If GG1 = (MsgBoxResult.Yes) Then
                    ' DoNoMrpMatodrReturnToMatlist runs before the header is reset. If the answer
                    ' is No, nothing is changed and the form closes.
                    Call DoNoMrpMatodrReturnToMatlist()
                    ' The header is looked up by MAODNBR = PINO, as in CLOSE, but only after
                    ' DoNoMrpMatodrReturnToMatlist has finished.
                    Rs2.Requery()
                    Rs2.Index = "MAODNBR"
                    Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = False Then
                        ' MRPCLOSE and MRPTIME are set to 0, replacing the date and time written
                        ' by CLOSE.
                        Rs2.Fields("MRPCLOSE").Value = 0
                        Rs2.Fields("MRPTIME").Value = 0
                        ' If the header row is missing, only the item-side undo is done, and the
                        ' success message below still shows.
                        Rs2.Update()
                    End If
                    MsgBox("非 MRP 訂單 " & PINO & " 的 [結案] 已經撤銷了 !!!")
                    Call CloseRsConn()
                    Me.Close()
                    CMBALL.Show()
                Else
                    ' Choosing No closes everything exactly as the Yes path does, only without the
                    ' undo.
                    Call CloseRsConn()
                    Me.Close()
                    CMBALL.Show()
                End If
            End If
        End If
        If Para = "CLOSETOALL" Then
            ' CLOSE needs NoMrpInStk "Y", but this import accepts every value except "N". So "S"
            ' stock orders may be imported as well.
            If Trim(NoMrpInStk) <> "N" Then
                ' As in CLOSE, an empty order and an MMSTK other than Y each end with a message
                ' and the usual close-down.
                If Rs1.RecordCount > 0 Then
                    If MMSTK = "Y" Then
                        ' This copy matches the one in CLOSE, with two differences. Rs1 is not
                        ' requeried or given the MATNBR index first, and nothing is posted to
                        ' MAT1, so ODRQ totals are left as they are.
                        Rs1.MoveFirst()
                        Do Until Rs1.EOF
                            ' The same rule as in CLOSE applies: only a positive BEODRQ is copied,
                            ' so an item of 0 never gets a collection row on this path.
                            If Rs1.Fields("BEODRQ").Value > 0 Then
                                Rs1Rec = Rs1.Fields("ITMREC").Value
                                MATN = Rs1.Fields("MATNBR").Value
                                Rs15.Requery()
                                Rs15.Index = "PINOITEM"
                                ' The key has the same two parts as in CLOSE. Importing an order
                                ' that CLOSE has already copied therefore overwrites those rows
                                ' instead of adding new ones.
                                Rs15.Seek(New Object() {PINO, Rs1Rec}, SeekEnum.adSeekFirstEQ)
                                If Rs15.EOF Then
                                    Rs15.AddNew()
                                    For I = 0 To Rs15.Fields.Count - 1
                                        If Rs15.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs15.Fields(I).Value = ""
                                        Else
                                            Rs15.Fields(I).Value = 0
                                        End If
                                    Next I
                                    ' As in CLOSE, the blank row is saved first, so that
                                    ' RecordCount, read next for ITMREC, already counts it.
                                    Rs15.Update()
                                    '以上增加 Rs15 的記錄
                                    Rs15.Fields("ITMREC").Value = Rs15.RecordCount
                                    ' PROODR and ODRITEM are set only for new rows, exactly as in
                                    ' CLOSE.
                                    Rs15.Fields("PROODR").Value = PINO
                                    Rs15.Fields("ODRITEM").Value = Rs1Rec
                                    Rs15.Fields("MATNBR").Value = Rs1.Fields("MATNBR").Value
                                    Rs15.Fields("NBR").Value = Rs1.Fields("NBR").Value
                                    Rs15.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                                    Rs15.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
                                    Rs15.Fields("GMODELNBR").Value = Rs1.Fields("GMODELNBR").Value
                                    Rs15.Fields("GMAKENBR").Value = Rs1.Fields("GMAKENBR").Value
                                    Rs15.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                                    Rs15.Fields("YEA").Value = Rs1.Fields("YEA").Value
                                    Rs15.Fields("DESCODE").Value = Rs1.Fields("DESCODE").Value
                                    Rs15.Fields("CODE1TO3").Value = Rs1.Fields("CODE1TO3").Value
                                    Rs15.Fields("MATCODE").Value = Rs1.Fields("MATCODE").Value
                                    Rs15.Fields("MATNME01").Value = Rs1.Fields("MATNME01").Value
                                    Rs15.Fields("MATNME02").Value = Rs1.Fields("MATNME02").Value
                                    Rs15.Fields("MATNME03").Value = Rs1.Fields("MATNME03").Value
                                    Rs15.Fields("MATNME04").Value = Rs1.Fields("MATNME04").Value
                                    Rs15.Fields("MATNME05").Value = Rs1.Fields("MATNME05").Value
                                    Rs15.Fields("MATNME06").Value = Rs1.Fields("MATNME06").Value
                                    Rs15.Fields("MATNME07").Value = Rs1.Fields("MATNME07").Value
                                    Rs15.Fields("MATNME08").Value = Rs1.Fields("MATNME08").Value
                                    Rs15.Fields("MATNME09").Value = Rs1.Fields("MATNME09").Value
                                    Rs15.Fields("MATNME10").Value = Rs1.Fields("MATNME10").Value
                                    Rs15.Fields("MATNME11").Value = Rs1.Fields("MATNME11").Value
                                    Rs15.Fields("MATNME12").Value = Rs1.Fields("MATNME12").Value
                                    Rs15.Fields("MATNME13").Value = Rs1.Fields("MATNME13").Value
                                    Rs15.Fields("MATNME14").Value = Rs1.Fields("MATNME14").Value
                                    Rs15.Fields("MATNME15").Value = Rs1.Fields("MATNME15").Value
                                    Rs15.Fields("MATNME16").Value = Rs1.Fields("MATNME16").Value
                                    Rs15.Fields("MATNME17").Value = Rs1.Fields("MATNME17").Value
                                    Rs15.Fields("MATNME18").Value = Rs1.Fields("MATNME18").Value
                                    Rs15.Fields("MATNME19").Value = Rs1.Fields("MATNME19").Value
                                    Rs15.Fields("MATNME20").Value = Rs1.Fields("MATNME20").Value
                                    Rs15.Fields("MATNME21").Value = Rs1.Fields("MATNME21").Value
                                    Rs15.Fields("MATNME22").Value = Rs1.Fields("MATNME22").Value
                                    Rs15.Fields("MATNME23").Value = Rs1.Fields("MATNME23").Value
                                    Rs15.Fields("MATNME24").Value = Rs1.Fields("MATNME24").Value
                                    Rs15.Fields("MATNME25").Value = Rs1.Fields("MATNME25").Value
                                    Rs15.Fields("MLEN").Value = Rs1.Fields("MLEN").Value
                                    Rs15.Fields("MWID").Value = Rs1.Fields("MWID").Value
                                    Rs15.Fields("MHIG").Value = Rs1.Fields("MHIG").Value
                                    Rs15.Fields("GLEN").Value = Rs1.Fields("GLEN").Value
                                    Rs15.Fields("GWID").Value = Rs1.Fields("GWID").Value
                                    Rs15.Fields("GHIG").Value = Rs1.Fields("GHIG").Value
                                    Rs15.Fields("TLEN").Value = Rs1.Fields("TLEN").Value
                                    Rs15.Fields("TWID").Value = Rs1.Fields("TWID").Value
                                    Rs15.Fields("THIG").Value = Rs1.Fields("THIG").Value
                                    Rs15.Fields("MANW").Value = Rs1.Fields("MANW").Value
                                    Rs15.Fields("MAGW").Value = Rs1.Fields("MAGW").Value
                                    Rs15.Fields("MACST").Value = Rs1.Fields("MACST").Value
                                    Rs15.Fields("NOWCST").Value = Rs1.Fields("NOWCST").Value
                                    Rs15.Fields("MODELKIND").Value = Rs1.Fields("MODELKIND").Value
                                    Rs15.Fields("MODELSTATUS").Value = Rs1.Fields("MODELSTATUS").Value
                                    Rs15.Fields("CMBMODEL").Value = Rs1.Fields("CMBMODEL").Value
                                    Rs15.Fields("CMDMODENBR").Value = Rs1.Fields("CMDMODENBR").Value
                                    Rs15.Fields("CMBMODESTAT").Value = Rs1.Fields("CMBMODESTAT").Value
                                    Rs15.Fields("CACTYPE").Value = Rs1.Fields("CACTYPE").Value
                                    Rs15.Fields("PUNIT").Value = Rs1.Fields("PUNIT").Value
                                    Rs15.Fields("ATTR").Value = Rs1.Fields("ATTR").Value
                                    Rs15.Fields("STEP").Value = Rs1.Fields("STEP").Value
                                    Rs15.Fields("LSTEP").Value = Rs1.Fields("LSTEP").Value
                                    Rs15.Fields("UPNBR").Value = Rs1.Fields("UPNBR").Value
                                    Rs15.Fields("USTEP").Value = Rs1.Fields("USTEP").Value
                                    Rs15.Fields("PH").Value = Rs1.Fields("PH").Value
                                    Rs15.Fields("AORB").Value = Rs1.Fields("AORB").Value
                                    Rs15.Fields("MAMK").Value = Rs1.Fields("MAMK").Value
                                    Rs15.Fields("CHKOK").Value = Rs1.Fields("CHKOK").Value
                                    Rs15.Fields("CHKOKB").Value = Rs1.Fields("CHKOKB").Value
                                    Rs15.Fields("ACQ").Value = Rs1.Fields("ACQ").Value
                                    Rs15.Fields("PACQ").Value = Rs1.Fields("PACQ").Value
                                    Rs15.Fields("STKQ").Value = Rs1.Fields("STKQ").Value
                                    Rs15.Fields("OPSTKQ").Value = Rs1.Fields("OPSTKQ").Value
                                    Rs15.Fields("NMRPSTQ").Value = Rs1.Fields("NMRPSTQ").Value
                                    Rs15.Fields("AVSTKQ").Value = Rs1.Fields("AVSTKQ").Value
                                    Rs15.Fields("AVRESQ").Value = Rs1.Fields("AVRESQ").Value
                                    ' ODRQ is the item's own value here too. This import posts
                                    ' nothing to MAT1.
                                    Rs15.Fields("ODRQ").Value = Rs1.Fields("ODRQ").Value
                                    Rs15.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ").Value
                                    Rs15.Fields("PBODQ").Value = Rs1.Fields("PBODQ").Value
                                    Rs15.Fields("BADQ").Value = Rs1.Fields("BADQ").Value
                                    Rs15.Fields("LINDTE").Value = Rs1.Fields("LINDTE").Value
                                    Rs15.Fields("LSTKQ").Value = Rs1.Fields("LSTKQ").Value
                                    Rs15.Fields("HSTKQ").Value = Rs1.Fields("HSTKQ").Value
                                    Rs15.Fields("SRESQ").Value = Rs1.Fields("SRESQ").Value
                                    Rs15.Fields("LPHQ").Value = Rs1.Fields("LPHQ").Value
                                    Rs15.Fields("OUTQ").Value = Rs1.Fields("OUTQ").Value
                                    Rs15.Fields("LODTE").Value = Rs1.Fields("LODTE").Value
                                    Rs15.Fields("NORTNQ").Value = Rs1.Fields("NORTNQ").Value
                                    Rs15.Fields("RTNQ").Value = Rs1.Fields("RTNQ").Value
                                    Rs15.Fields("RTNDTE").Value = Rs1.Fields("RTNDTE").Value
                                    Rs15.Fields("POSA").Value = Rs1.Fields("POSA").Value
                                    Rs15.Fields("POSB").Value = Rs1.Fields("POSB").Value
                                    Rs15.Fields("POSC").Value = Rs1.Fields("POSC").Value
                                    Rs15.Fields("HSMRK").Value = Rs1.Fields("HSMRK").Value
                                    Rs15.Fields("SFTMRK").Value = Rs1.Fields("SFTMRK").Value
                                    Rs15.Fields("SCSTDLR").Value = Rs1.Fields("SCSTDLR").Value
                                    Rs15.Fields("DLRRATE").Value = Rs1.Fields("DLRRATE").Value
                                    Rs15.Fields("SCST").Value = Rs1.Fields("SCST").Value
                                    Rs15.Fields("SFCTY").Value = Rs1.Fields("SFCTY").Value
                                    Rs15.Fields("INSP").Value = Rs1.Fields("INSP").Value
                                    Rs15.Fields("SFN").Value = Rs1.Fields("SFN").Value
                                    Rs15.Fields("FROMFA").Value = Rs1.Fields("FROMFA").Value
                                    Rs15.Fields("TOFA").Value = Rs1.Fields("TOFA").Value
                                    Rs15.Fields("CHO1").Value = Rs1.Fields("CHO1").Value
                                    Rs15.Fields("CHO2").Value = Rs1.Fields("CHO2").Value
                                    Rs15.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
                                    Rs15.Fields("DT01").Value = Rs1.Fields("DT01").Value
                                    Rs15.Fields("RTNQ01").Value = Rs1.Fields("RTNQ01").Value
                                    Rs15.Fields("BADQ01").Value = Rs1.Fields("BADQ01").Value
                                    Rs15.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
                                    Rs15.Fields("DT02").Value = Rs1.Fields("DT02").Value
                                    Rs15.Fields("RTNQ02").Value = Rs1.Fields("RTNQ02").Value
                                    Rs15.Fields("BADQ02").Value = Rs1.Fields("BADQ02").Value
                                    Rs15.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
                                    Rs15.Fields("DT03").Value = Rs1.Fields("DT03").Value
                                    Rs15.Fields("RTNQ03").Value = Rs1.Fields("RTNQ03").Value
                                    Rs15.Fields("BADQ03").Value = Rs1.Fields("BADQ03").Value
                                    Rs15.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
                                    Rs15.Fields("DT04").Value = Rs1.Fields("DT04").Value
                                    Rs15.Fields("RTNQ04").Value = Rs1.Fields("RTNQ04").Value
                                    Rs15.Fields("BADQ04").Value = Rs1.Fields("BADQ04").Value
                                    Rs15.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
                                    Rs15.Fields("DT05").Value = Rs1.Fields("DT05").Value
                                    Rs15.Fields("RTNQ05").Value = Rs1.Fields("RTNQ05").Value
                                    Rs15.Fields("BADQ05").Value = Rs1.Fields("BADQ05").Value
                                    Rs15.Fields("PRDQ01").Value = Rs1.Fields("PRDQ01").Value
                                    Rs15.Fields("PRDQ02").Value = Rs1.Fields("PRDQ02").Value
                                    Rs15.Fields("PRDQ03").Value = Rs1.Fields("PRDQ03").Value
                                    Rs15.Fields("PRDQ04").Value = Rs1.Fields("PRDQ04").Value
                                    Rs15.Fields("PRDQ05").Value = Rs1.Fields("PRDQ05").Value
                                    Rs15.Fields("TEMPCANPRDQ").Value = Rs1.Fields("TEMPCANPRDQ").Value
                                    Rs15.Fields("TEMPUSEDQ").Value = Rs1.Fields("TEMPUSEDQ").Value
                                    Rs15.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
                                    Rs15.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
                                    Rs15.Fields("DELDTE").Value = Rs1.Fields("DELDTE").Value
                                    Rs15.Fields("IMPCNTY").Value = Rs1.Fields("IMPCNTY").Value
                                    Rs15.Fields("STDPKQ").Value = Rs1.Fields("STDPKQ").Value
                                    Rs15.Update()
                                Else
                                    '存在則將對應的記錄轉入
                                    For I = 0 To Rs15.Fields.Count - 1
                                        If IsDBNull(Rs15.Fields(I).Value) Then
                                            If Rs15.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs15.Fields(I).Value = ""
                                            Else
                                                Rs15.Fields(I).Value = 0
                                            End If
                                            ' As in CLOSE, each null column is saved on its own
                                            ' before the copy is written over the row.
                                            Rs15.Update()
                                        End If
                                    Next I
                                    '以下, rs1 的資料搬到 rs15
                                    Rs15.Fields("MATNBR").Value = Rs1.Fields("MATNBR").Value
                                    Rs15.Fields("NBR").Value = Rs1.Fields("NBR").Value
                                    Rs15.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                                    Rs15.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
                                    Rs15.Fields("GMODELNBR").Value = Rs1.Fields("GMODELNBR").Value
                                    Rs15.Fields("GMAKENBR").Value = Rs1.Fields("GMAKENBR").Value
                                    Rs15.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                                    Rs15.Fields("YEA").Value = Rs1.Fields("YEA").Value
                                    Rs15.Fields("DESCODE").Value = Rs1.Fields("DESCODE").Value
                                    Rs15.Fields("CODE1TO3").Value = Rs1.Fields("CODE1TO3").Value
                                    Rs15.Fields("MATCODE").Value = Rs1.Fields("MATCODE").Value
                                    Rs15.Fields("MATNME01").Value = Rs1.Fields("MATNME01").Value
                                    Rs15.Fields("MATNME02").Value = Rs1.Fields("MATNME02").Value
                                    Rs15.Fields("MATNME03").Value = Rs1.Fields("MATNME03").Value
                                    Rs15.Fields("MATNME04").Value = Rs1.Fields("MATNME04").Value
                                    Rs15.Fields("MATNME05").Value = Rs1.Fields("MATNME05").Value
                                    Rs15.Fields("MATNME06").Value = Rs1.Fields("MATNME06").Value
                                    Rs15.Fields("MATNME07").Value = Rs1.Fields("MATNME07").Value
                                    Rs15.Fields("MATNME08").Value = Rs1.Fields("MATNME08").Value
                                    Rs15.Fields("MATNME09").Value = Rs1.Fields("MATNME09").Value
                                    Rs15.Fields("MATNME10").Value = Rs1.Fields("MATNME10").Value
                                    Rs15.Fields("MATNME11").Value = Rs1.Fields("MATNME11").Value
                                    Rs15.Fields("MATNME12").Value = Rs1.Fields("MATNME12").Value
                                    Rs15.Fields("MATNME13").Value = Rs1.Fields("MATNME13").Value
                                    Rs15.Fields("MATNME14").Value = Rs1.Fields("MATNME14").Value
                                    Rs15.Fields("MATNME15").Value = Rs1.Fields("MATNME15").Value
                                    Rs15.Fields("MATNME16").Value = Rs1.Fields("MATNME16").Value
                                    Rs15.Fields("MATNME17").Value = Rs1.Fields("MATNME17").Value
                                    Rs15.Fields("MATNME18").Value = Rs1.Fields("MATNME18").Value
                                    Rs15.Fields("MATNME19").Value = Rs1.Fields("MATNME19").Value
                                    Rs15.Fields("MATNME20").Value = Rs1.Fields("MATNME20").Value
                                    Rs15.Fields("MATNME21").Value = Rs1.Fields("MATNME21").Value
                                    Rs15.Fields("MATNME22").Value = Rs1.Fields("MATNME22").Value
                                    Rs15.Fields("MATNME23").Value = Rs1.Fields("MATNME23").Value
                                    Rs15.Fields("MATNME24").Value = Rs1.Fields("MATNME24").Value
                                    Rs15.Fields("MATNME25").Value = Rs1.Fields("MATNME25").Value
                                    Rs15.Fields("MLEN").Value = Rs1.Fields("MLEN").Value
                                    Rs15.Fields("MWID").Value = Rs1.Fields("MWID").Value
                                    Rs15.Fields("MHIG").Value = Rs1.Fields("MHIG").Value
                                    Rs15.Fields("GLEN").Value = Rs1.Fields("GLEN").Value
                                    Rs15.Fields("GWID").Value = Rs1.Fields("GWID").Value
                                    Rs15.Fields("GHIG").Value = Rs1.Fields("GHIG").Value
                                    Rs15.Fields("TLEN").Value = Rs1.Fields("TLEN").Value
                                    Rs15.Fields("TWID").Value = Rs1.Fields("TWID").Value
                                    Rs15.Fields("THIG").Value = Rs1.Fields("THIG").Value
                                    Rs15.Fields("MANW").Value = Rs1.Fields("MANW").Value
                                    Rs15.Fields("MAGW").Value = Rs1.Fields("MAGW").Value
                                    Rs15.Fields("MACST").Value = Rs1.Fields("MACST").Value
                                    Rs15.Fields("NOWCST").Value = Rs1.Fields("NOWCST").Value
                                    Rs15.Fields("MODELKIND").Value = Rs1.Fields("MODELKIND").Value
                                    Rs15.Fields("MODELSTATUS").Value = Rs1.Fields("MODELSTATUS").Value
                                    Rs15.Fields("CMBMODEL").Value = Rs1.Fields("CMBMODEL").Value
                                    Rs15.Fields("CMDMODENBR").Value = Rs1.Fields("CMDMODENBR").Value
                                    Rs15.Fields("CMBMODESTAT").Value = Rs1.Fields("CMBMODESTAT").Value
                                    Rs15.Fields("CACTYPE").Value = Rs1.Fields("CACTYPE").Value
                                    Rs15.Fields("PUNIT").Value = Rs1.Fields("PUNIT").Value
                                    Rs15.Fields("ATTR").Value = Rs1.Fields("ATTR").Value
                                    Rs15.Fields("STEP").Value = Rs1.Fields("STEP").Value
                                    Rs15.Fields("LSTEP").Value = Rs1.Fields("LSTEP").Value
                                    Rs15.Fields("UPNBR").Value = Rs1.Fields("UPNBR").Value
                                    Rs15.Fields("USTEP").Value = Rs1.Fields("USTEP").Value
                                    Rs15.Fields("PH").Value = Rs1.Fields("PH").Value
                                    Rs15.Fields("AORB").Value = Rs1.Fields("AORB").Value
                                    Rs15.Fields("MAMK").Value = Rs1.Fields("MAMK").Value
                                    Rs15.Fields("CHKOK").Value = Rs1.Fields("CHKOK").Value
                                    Rs15.Fields("CHKOKB").Value = Rs1.Fields("CHKOKB").Value
                                    Rs15.Fields("ACQ").Value = Rs1.Fields("ACQ").Value
                                    Rs15.Fields("PACQ").Value = Rs1.Fields("PACQ").Value
                                    Rs15.Fields("STKQ").Value = Rs1.Fields("STKQ").Value
                                    Rs15.Fields("OPSTKQ").Value = Rs1.Fields("OPSTKQ").Value
                                    Rs15.Fields("NMRPSTQ").Value = Rs1.Fields("NMRPSTQ").Value
                                    Rs15.Fields("AVSTKQ").Value = Rs1.Fields("AVSTKQ").Value
                                    Rs15.Fields("AVRESQ").Value = Rs1.Fields("AVRESQ").Value
                                    Rs15.Fields("ODRQ").Value = Rs1.Fields("ODRQ").Value
                                    Rs15.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ").Value
                                    Rs15.Fields("PBODQ").Value = Rs1.Fields("PBODQ").Value
                                    Rs15.Fields("BADQ").Value = Rs1.Fields("BADQ").Value
                                    Rs15.Fields("LINDTE").Value = Rs1.Fields("LINDTE").Value
                                    Rs15.Fields("LSTKQ").Value = Rs1.Fields("LSTKQ").Value
                                    Rs15.Fields("HSTKQ").Value = Rs1.Fields("HSTKQ").Value
                                    Rs15.Fields("SRESQ").Value = Rs1.Fields("SRESQ").Value
                                    Rs15.Fields("LPHQ").Value = Rs1.Fields("LPHQ").Value
                                    Rs15.Fields("OUTQ").Value = Rs1.Fields("OUTQ").Value
                                    Rs15.Fields("LODTE").Value = Rs1.Fields("LODTE").Value
                                    Rs15.Fields("NORTNQ").Value = Rs1.Fields("NORTNQ").Value
                                    Rs15.Fields("RTNQ").Value = Rs1.Fields("RTNQ").Value
                                    Rs15.Fields("RTNDTE").Value = Rs1.Fields("RTNDTE").Value
                                    Rs15.Fields("POSA").Value = Rs1.Fields("POSA").Value
                                    Rs15.Fields("POSB").Value = Rs1.Fields("POSB").Value
                                    Rs15.Fields("POSC").Value = Rs1.Fields("POSC").Value
                                    Rs15.Fields("HSMRK").Value = Rs1.Fields("HSMRK").Value
                                    Rs15.Fields("SFTMRK").Value = Rs1.Fields("SFTMRK").Value
                                    Rs15.Fields("SCSTDLR").Value = Rs1.Fields("SCSTDLR").Value
                                    Rs15.Fields("DLRRATE").Value = Rs1.Fields("DLRRATE").Value
                                    Rs15.Fields("SCST").Value = Rs1.Fields("SCST").Value
                                    Rs15.Fields("SFCTY").Value = Rs1.Fields("SFCTY").Value
                                    Rs15.Fields("INSP").Value = Rs1.Fields("INSP").Value
                                    Rs15.Fields("SFN").Value = Rs1.Fields("SFN").Value
                                    Rs15.Fields("FROMFA").Value = Rs1.Fields("FROMFA").Value
                                    Rs15.Fields("TOFA").Value = Rs1.Fields("TOFA").Value
                                    Rs15.Fields("CHO1").Value = Rs1.Fields("CHO1").Value
                                    Rs15.Fields("CHO2").Value = Rs1.Fields("CHO2").Value
                                    Rs15.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
                                    Rs15.Fields("DT01").Value = Rs1.Fields("DT01").Value
                                    Rs15.Fields("RTNQ01").Value = Rs1.Fields("RTNQ01").Value
                                    Rs15.Fields("BADQ01").Value = Rs1.Fields("BADQ01").Value
                                    Rs15.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
                                    Rs15.Fields("DT02").Value = Rs1.Fields("DT02").Value
                                    Rs15.Fields("RTNQ02").Value = Rs1.Fields("RTNQ02").Value
                                    Rs15.Fields("BADQ02").Value = Rs1.Fields("BADQ02").Value
                                    Rs15.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
                                    Rs15.Fields("DT03").Value = Rs1.Fields("DT03").Value
                                    Rs15.Fields("RTNQ03").Value = Rs1.Fields("RTNQ03").Value
                                    Rs15.Fields("BADQ03").Value = Rs1.Fields("BADQ03").Value
                                    Rs15.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
                                    Rs15.Fields("DT04").Value = Rs1.Fields("DT04").Value
                                    Rs15.Fields("RTNQ04").Value = Rs1.Fields("RTNQ04").Value
                                    Rs15.Fields("BADQ04").Value = Rs1.Fields("BADQ04").Value
                                    Rs15.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
                                    Rs15.Fields("DT05").Value = Rs1.Fields("DT05").Value
                                    Rs15.Fields("RTNQ05").Value = Rs1.Fields("RTNQ05").Value
                                    Rs15.Fields("BADQ05").Value = Rs1.Fields("BADQ05").Value
                                    Rs15.Fields("PRDQ01").Value = Rs1.Fields("PRDQ01").Value
                                    Rs15.Fields("PRDQ02").Value = Rs1.Fields("PRDQ02").Value
                                    Rs15.Fields("PRDQ03").Value = Rs1.Fields("PRDQ03").Value
                                    Rs15.Fields("PRDQ04").Value = Rs1.Fields("PRDQ04").Value
                                    Rs15.Fields("PRDQ05").Value = Rs1.Fields("PRDQ05").Value
                                    Rs15.Fields("TEMPCANPRDQ").Value = Rs1.Fields("TEMPCANPRDQ").Value
                                    Rs15.Fields("TEMPUSEDQ").Value = Rs1.Fields("TEMPUSEDQ").Value
                                    Rs15.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
                                    Rs15.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
                                    Rs15.Fields("DELDTE").Value = Rs1.Fields("DELDTE").Value
                                    Rs15.Fields("IMPCNTY").Value = Rs1.Fields("IMPCNTY").Value
                                    Rs15.Fields("STDPKQ").Value = Rs1.Fields("STDPKQ").Value
                                    Rs15.Update()
                                End If
                            End If
                            ' Every item is passed, whether copied or not, before the header is
                            ' marked.
                            Rs1.MoveNext()
                        Loop
                        ' The header is sought only after all items are copied. If the header is
                        ' missing, the copies stay in place and no TOALLMRK is set.
                        Rs2.Requery()
                        Rs2.Index = "MAODNBR"
                        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF = False Then
                            ' TOALLMRK "Y" marks the order as imported into the collection file.
                            ' AFTER0SET0 empties it again.
                            Rs2.Fields("TOALLMRK").Value = "Y"
                            ' TOALLMRK is saved before the time is checked, so the mark is stored
                            ' even when MRPTIME is left alone.
                            Rs2.Update()
                        End If
                        ' MRPTIME is filled in only when MRPCLOSE differs from 1 Jan 1900 and no
                        ' time has been stored yet. A time already present is kept.
                        If Rs2.EOF = False AndAlso Rs2.Fields("MRPCLOSE").Value <> #1/1/1900# Then
                            ' An MRPTIME made only of spaces counts as empty because it is
                            ' trimmed. It is then given the current time in the same six-digit
                            ' form CLOSE uses, such as 093015.
                            If IsDBNull(Rs2.Fields("MRPTIME").Value) Or Trim(Rs2.Fields("MRPTIME").Value) = "" Then
                                Rs2.Fields("MRPTIME").Value = Format(TimeOfDay.ToString("HHmmss"), "")
                                Rs2.Update()
                            End If
                        End If
                        ' The success message shows whether or not the header row was found.
                        MsgBox("此張已結案的非 MRP 物料訂單 " & MAODR & " 已經匯入到 非MRP 訂單總集合檔了 !!!!")
                        ' Only Rs1, Rs4 and Rs15 are closed here, and their open flags are reset
                        ' to match. The other recordsets stay open, and the form stays open for
                        ' LodrQtRcdShow.
                        Rs1.Close()
                        ' Each recordset is closed before its connection.
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                        Rs15.Close()
                        Conn15.Close()
                        RsOp15 = "N"
                        ' Rs1, Rs4 and Rs15 are already closed when LodrQtRcdShow starts. Rs2 and
                        ' any other open recordsets are left as they were.
                        Call LodrQtRcdShow()
                    Else
                        ' Each refusal in CLOSETOALL closes everything and returns to CMBALL. Only
                        ' a successful import leaves the form open.
                        MsgBox("目前物料庫存尚未開放 !!  無法匯入 !!!")
                        Call CloseRsConn()
                        Me.Close()
                        CMBALL.Show()
                    End If
                Else
                    MsgBox("此張非 MRP 物料訂單沒有任何一筆資料, 無資料可匯 !!")
                    Call CloseRsConn()
                    Me.Close()
                    CMBALL.Show()
                End If
            Else
                MsgBox("此張非 MRP 物料訂單不入總物料庫存, 不可匯入 !!")
                Call CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
        ' AFTER0SET0 zeroes every item's quantities and dates 01 to 05 (BQ, BADQ, RTNQ, DT). It
        ' then turns the order back into an open order that joins material stock. With no items,
        ' nothing is changed, no message is shown and the form closes back to CMBALL.
        If Para = "AFTER0SET0" Then
            ' Unlike CLOSE and CLOSETOALL, this reset does not check NoMrpInStk or MMSTK before
            ' changing items.
            If Rs1.RecordCount > 0 Then
                '把所有 items 的 BQxx 改為 0
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    ' Each item's fifteen quantity slots and five date slots are all set to 0 and
                    ' saved with one Update per item. Other columns, BEODRQ included, are not
                    ' touched.
                    Rs1.Fields("BQ01").Value = 0
                    Rs1.Fields("BQ02").Value = 0
                    Rs1.Fields("BQ03").Value = 0
                    Rs1.Fields("BQ04").Value = 0
                    Rs1.Fields("BQ05").Value = 0
                    Rs1.Fields("BADQ01").Value = 0
                    Rs1.Fields("BADQ02").Value = 0
                    Rs1.Fields("BADQ03").Value = 0
                    Rs1.Fields("BADQ04").Value = 0
                    Rs1.Fields("BADQ05").Value = 0
                    Rs1.Fields("RTNQ01").Value = 0
                    Rs1.Fields("RTNQ02").Value = 0
                    Rs1.Fields("RTNQ03").Value = 0
                    Rs1.Fields("RTNQ04").Value = 0
                    Rs1.Fields("RTNQ05").Value = 0
                    ' DT01 to DT05 are set to 0 in the same way as the quantities.
                    Rs1.Fields("DT01").Value = 0
                    Rs1.Fields("DT02").Value = 0
                    Rs1.Fields("DT03").Value = 0
                    Rs1.Fields("DT04").Value = 0
                    Rs1.Fields("DT05").Value = 0
                    Rs1.Update()
                    Rs1.MoveNext()
                Loop
                '改非 MRP 物料訂單結案註記 "Y" 為 "", JoinMstk註記改為 "Y"
                Rs2.Requery()
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    ' TOALLMRK is emptied, JOINMSTK is set to "Y" and MRPCLOSE to 0. Together
                    ' these undo both the import mark and the close.
                    Rs2.Fields("TOALLMRK").Value = ""
                    ' JOINMSTK is set to Y whatever it held before, so the order joins material
                    ' stock again after the reset.
                    Rs2.Fields("JOINMSTK").Value = "Y"
                    Rs2.Fields("MRPCLOSE").Value = 0
                    ' TOALLMRK, JOINMSTK and MRPCLOSE are saved together in one Update, and
                    ' MRPTIME keeps its value.
                    Rs2.Update()
                End If
                ' The message shows even when no header row was found.
                MsgBox("此張已結案的非 MRP 物料訂單 " & MAODR & " 已經改成未結案, 也要入物料庫存了 !!!!")
                ' As in CLOSETOALL, only Rs1, Rs4 and Rs15 are closed and flagged, and the form
                ' stays open for LodrQtRcdShow.
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Rs15.Close()
                Conn15.Close()
                RsOp15 = "N"
                Call LodrQtRcdShow()
            Else
                Call CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
        ' The shipping quantity entry opens only when the order has items, with ShowColum 9.
        If Para = "ODCHK" Then  '訂單挑選出貨數量輸入
            If Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 9
                ' ODCHK with no items does nothing at all: no message and no close-down, and the
                ' files and the form stay open.
                Call LodrShipQtyShow()
            End If
        End If
        If Para = "TOHISTORY" Then
            ' TOHISTORY calls MoveFirst without a RecordCount check, so it expects the order to
            ' have at least one item.
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                If Rs1.Fields("UP").Value > 0 Then
                End If
                Rs1.MoveNext()
            Loop
            MsgBox("訂單 " & PINO & " 的 ITEMS 都已匯入報價及成交記錄檔了 !!!")
            ' After the walk, TOHISTORY closes down like the other finishing modes and returns to
            ' CMBALL.
            Call CloseRsConn()
            Me.Close()
            CMBALL.Show()
        End If
    End Sub
End Class
