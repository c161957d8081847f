' Picks the shipment batch for a PI number, then makes sure a header/footer record for that PI and
' batch exists in an Access "more" database and leaves the form-level recordset Rs2 on it. The
' batch comes from an old interface file name, from PkBthChoose plus a prompt that depends on
' PRTFORM, or is fixed at "1". The database file depends on PIQT, PRTFORM and FADATA, and is first
' checked for a pending structure upgrade. Rs2 uses its own Jet connection, or the shared TempConn
' when GoVer is "LOCAL" or "AZURE". A missing row is copied from another store, with BATCH set to
' the chosen batch.
Imports System
Imports Microsoft.Win32
Imports System.Math
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports DAO
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and writes form-level state only: PIQT, FromAorB, PRTFORM, FADATA, GoVer and CaseType
    ''' steer it, and it sets PKTRN, PKNO, DontDoNow and the Rs2/Rs8/Rs9 recordsets and connections
    ''' with their RsOp flags.
    ''' </summary>
    Sub BatchFIleChoose() ' 要做兩批出貨的...
        ' Any PIQT other than "CMB" uses the PIMORE/PKMORE stores. "CMB" jumps to the Else branch,
        ' which uses CMBMORE.MDB and keeps the incoming PKNO and PKTRN.
        If PIQT <> "CMB" Then
            Text = " *********  系統計算批次 ************"
            If FromAorB = "B" Then ' 用舊的 I/F 檔, 不必選
                PKNO = PKNO
                ' The batch is the part of PKNO before the PI number. For example, PKNO "12A100"
                ' with PINO "A100" gives PKTRN "12".
                PKTRN = Mid(PKNO, 1, Len(PKNO) - Len(Trim(PINO)))
            Else
                ' OPKTRN, PK1ST and PKTRN are read right after this call, so it must run before
                ' the batch loop and prompts below.
                PkBthChoose()
                ' When PK1ST is "Y" no prompt is shown and the batch is forced to "1".
                If PK1ST <> "Y" Then
                    ' Walks batches 1 through OPKTRN. Any batch whose packing file is not in
                    ' OPKDIR is built by AdoPkFile, so every earlier batch has a file before one
                    ' is chosen.
                    For I As Integer = 1 To OPKTRN
                        ' Format with "##" writes the number with no padding. Batch 2 of PI "A100"
                        ' gives "2A100", batch 12 gives "12A100".
                        PKNO = Format(I, "##") & PINO
                        ' Dir$ returns an empty string when the file is absent, so only missing
                        ' batch files are converted.
                        If Trim(Dir$(OPKDIR & PKNO & ".MDB")) = "" Then
                            Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   "
                            AdoPkFile()
                        End If
                    Next I
                    ' PKTRN is the default answer. If PRTFORM matches none of the prompt groups
                    ' below, Myvalue stays PKTRN and the batch is unchanged.
                    Myvalue = PKTRN
                    ' Each PRTFORM group shows the same kind of prompt. Only the message wording
                    ' and title differ, and each prompt defaults to PKTRN.
                    If PRTFORM = "PKMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        ' InputBox places the box at ScrRate*2500 and ScrRate2*2500 twips, so the
                        ' position scales with the two screen ratios.
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' The PRTFORM groups are separate If blocks, not ElseIf. A value listed in two
                    ' groups would prompt twice, and the last answer would win.
                    If PRTFORM = "PKEXCEL" Or PRTFORM = "AUSTRALIAPK" Or PRTFORM = "HKSPK" _
            Or PRTFORM = "SASOPK" Or PRTFORM = "MEXICOPK" Then
                        Message = "系統內定是轉第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "PKPRNT" Or PRTFORM = "WTPRNT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        If PRTFORM = "PKPRNT" Then Title = "列印 PACKING LIST 資料表項目"
                        If PRTFORM = "WTPRNT" Then Title = "列印 WEIGHT LIST 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "INMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 INVOICE 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' These invoice export and print variants share one title, whichever of the
                    ' seven codes is set.
                    If PRTFORM = "INEXCEL" Or PRTFORM = "AUSTRALIAINV" Or PRTFORM = "PIFBND" _
           Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Then
                        Message = "系統內定是轉第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 INVOICE 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "INPRNT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 INVOICE 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "PIPFT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨毛利分析表"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "PIPRT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "MEXICOPI" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 SHIPPING PROFORMA"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "PRCPRT" Or PRTFORM = "PRCEXCEL" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨後 PRICE LIST"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "QTPRT" Or PRTFORM = "QTEXCEL" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨後 QUOTATION"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' Price adjustment uses the same batch prompt, so it also works on one batch
                    ' at a time.
                    If PRTFORM = "PRCADJ" Then
                        Message = "系統內定是列調第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "調整 INVOICE 各種單價資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "ADVFA" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印工廠箱號及送貨...."
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' A cancelled prompt returns an empty string, and the current PKTRN is then kept.
                    If Trim(Myvalue) <> "" Then PKTRN = Trim(Myvalue)
                Else
                    ' A first-batch run keeps "1" even when PkBthChoose offered another default.
                    PKTRN = "1"
                End If
                ' PKNO is rebuilt from the chosen batch. If the user typed "3" for PI "A100", PKNO
                ' becomes "3A100".
                PKNO = PKTRN & PINO
            End If
            ' Packing-list outputs may use PKMORE.MDB under PkDir when FADATA is not "Y". Every
            ' other PRTFORM always uses PIMORE.MDB under OperDir.
            If PRTFORM = "PKPRNT" Or PRTFORM = "AUSTRALIAPK" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" _
           Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                ' Outside LOCAL/AZURE each store is opened through its own Jet file and checked
                ' for a structure upgrade. In LOCAL/AZURE mode only TempMdb and TempsqlStr are set
                ' for the shared connection.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ' With FADATA "Y", packing data is kept in PIMORE.MDB together with the PI
                    ' data, not in a separate PKMORE file.
                    If FADATA = "Y" Then
                        AdoPiMore()
                        ' PimoreChange "Y" means the file's layout needs converting. Other
                        ' workstations should be out of the system first, hence the confirmation.
                        If PimoreChange = "Y" Then
                            ' For CaseType "ENT" or "PRO" the conversion runs without asking.
                            ' Other types may decline, which sets DontDoNow to "Y" and skips all
                            ' record work below.
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    PimoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                PimoreOldToNew()
                            End If
                        End If
                        ' Called a second time after a possible conversion, so the file is ready
                        ' in its current layout before Mdb2 points at it.
                        AdoPiMore()
                        ' The trailing semicolon ends the Data Source value, so the connection
                        ' string can go straight on to the password keyword in the Conn2.Open
                        ' call.
                        Mdb2 = OperDir & "PIMORE.MDB;"
                    Else
                        ' Packing-data path: the PKMORE file gets the same check, prompt and
                        ' conversion steps as PIMORE above.
                        PkMoreFile()
                        If PkMoreChange = "Y" Then
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PK 記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    PkMoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                PkMoreOldToNew()
                            End If
                        End If
                        Mdb2 = PkDir & "PKMORE.MDB;"
                    End If
                Else
                    ' In LOCAL/AZURE mode the file is created only if Dir$ does not find it. No
                    ' structure check or conversion is done on this path.
                    If FADATA = "Y" Then
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir$(TempMdb)) = "" Then AdoPiMore()
                    Else
                        TempMdb = PkDir & "PKMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir$(TempMdb)) = "" Then PkMoreFile()
                    End If
                End If
            Else
                ' Non-packing outputs always use PIMORE.MDB under OperDir, with the same
                ' conversion rule as above.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoPiMore()
                    If PimoreChange = "Y" Then
                        If CaseType <> "ENT" And CaseType <> "PRO" Then
                            MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                            If MsgResponse = MsgBoxResult.No Then
                                DontDoNow = "Y"
                            Else
                                DontDoNow = "N"
                                PimoreOldToNew()
                            End If
                        Else
                            DontDoNow = "N"
                            PimoreOldToNew()
                        End If
                    End If
                    AdoPiMore()
                    Mdb2 = OperDir & "PIMORE.MDB;"
                Else
                    TempMdb = OperDir & "PIMORE.MDB"
                    TempsqlStr = "PIRECORD"
                    If Trim(Dir$(TempMdb)) = "" Then AdoPiMore()
                End If
            End If

            ' LOCAL/AZURE mode opens TempsqlStr on the shared TempConn after CheckDbConnecting.
            ' TempMdb and TempsqlStr must already be set by the branches above. This path does not
            ' check DontDoNow.
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
                CheckDbConnecting()
                Rs2 = New Recordset
                Rs2.CursorLocation = CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                ' Seek needs a server-side cursor, a table-direct command and Index set before it
                ' is used, so all of these are set together every time a recordset is opened here.
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            Else
                ' If an upgrade was declined, Conn2 and Rs2 are not opened at all.
                If DontDoNow <> "Y" Then
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    ' A password-protected Jet 4.0 database opened directly on the chosen file.
                    ' Mdb2 already ends with ";".
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = CursorLocationEnum.adUseServer
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            End If
            ' Everything below needs Rs2 open on the PIRECORD table of the chosen store.
            If DontDoNow <> "Y" Then
                ' Requery reloads the keyset, so the seek sees rows added since the recordset was
                ' opened, including rows written by a conversion.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                ' The PINUMBER index is sought on PI number and batch together. adSeekFirstEQ
                ' leaves Rs2 at EOF when there is no exact match.
                Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' Both inner branches pick the same path, so Mdb8 depends only on FADATA.
                        ' For non-packing forms with FADATA not "Y", Rs8 reads PKMORE.MDB while
                        ' Rs2 writes to PIMORE.MDB.
                        If PRTFORM = "PKPRNT" Or PRTFORM = "AUSTRALIAPK" Or PRTFORM = "PKMAIL" _
            Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                Mdb8 = OperDir & "PIMORE.MDB;"
                            Else
                                Mdb8 = PkDir & "PKMORE.MDB;"
                            End If
                        Else
                            If FADATA = "Y" Then
                                Mdb8 = OperDir & "PIMORE.MDB;"
                            Else
                                Mdb8 = PkDir & "PKMORE.MDB;"
                            End If
                        End If
                        ' Rs8 is a second handle used as the copy source. It sits on the same file
                        ' as Rs2 or on the PKMORE alternative.
                        Conn8 = New ADODB.Connection
                        Rs8 = New ADODB.Recordset
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        SqlString8 = "PIRECORD"
                        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    Else
                        ' The LOCAL/AZURE version of the source choice above. It only sets TempMdb
                        ' and TempsqlStr before reopening through TempConn.
                        If PRTFORM = "PKPRNT" Or PRTFORM = "AUSTRALIAPK" Or PRTFORM = "PKMAIL" _
                            Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                TempMdb = OperDir & "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir & "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        Else
                            If FADATA = "Y" Then
                                TempMdb = OperDir & "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir & "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        End If
                        CheckDbConnecting()
                        Rs8 = New Recordset
                        Rs8.CursorLocation = CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        Rs8.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    End If
                    ' The source is sought with the trimmed PI number plus the batch. Rs2 was
                    ' sought with PINO as it stands.
                    Rs8.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                    ' No batch row in either "more" store, so the PI's base record in PIRECORD.MDB
                    ' becomes the template.
                    If Rs8.EOF Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            ' AdoPiRcFile runs before the connection is opened, so PIRECORD.MDB is
                            ' ready to open. In LOCAL/AZURE mode it is only called when Dir$
                            ' cannot find the file.
                            AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir$(TempMdb)) = "" Then AdoPiRcFile()
                            CheckDbConnecting()
                            Rs9 = New Recordset
                            Rs9.CursorLocation = CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        ' PIRECORD.MDB holds one base record per PI, so it is sought on the PI
                        ' number alone, without a batch.
                        Rs9.Seek(PINO, SeekEnum.adSeekFirstEQ)
                        If Not Rs9.EOF Then
                            ' Every field of the new row is first set to "" if its Type is 202 and
                            ' to 0 otherwise. Columns the copy below does not reach are then never
                            ' left null.
                            Rs2.AddNew()
                            For I As Integer = 0 To Rs2.Fields.Count - 1
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            Next
                            ' Columns are paired by position, not by name. A value is copied only
                            ' when the column at the same index has the same name; a null or
                            ' mismatched column gets the blank value for its type.
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                ' Example: if source column 5 is "QDLR" but destination column 5
                                ' is "AM", destination column 5 gets "" or 0, and the QDLR value
                                ' is not moved.
                                If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                    If IsDBNull(Rs9.Fields(I)) Then
                                        If Rs2.Fields(I).Type = 202 Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(I).Value = Rs9.Fields(I)
                                    End If
                                Else
                                    If Rs2.Fields(I).Type = 202 Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                End If
                            Next
                            ' BATCH is overwritten last, so the copied row is keyed on the
                            ' requested batch and not the template's.
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            Rs9.Close()
                            ' In LOCAL/AZURE mode Rs9 shares TempConn, which must stay open. Only
                            ' a private Conn9 is closed.
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                            RsOp9 = "N"
                            Rs2.Requery()
                            ' After Update and Requery, the seek puts Rs2 back on the new (PI,
                            ' batch) row, so Rs2's current record is that row afterwards.
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                        Else
                            ' With no template anywhere, the recordsets and connections are
                            ' closed, this form is closed and EXPALL is shown.
                            MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                            CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        End If
                    Else
                        ' Rs8 found the (PI, batch) row: it is copied into Rs2 with the same
                        ' blank-fill and positional rules as above.
                        Rs2.AddNew()
                        For I As Integer = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(I).Type = 202 Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        Next
                        For I As Integer = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(I).Name = Rs2.Fields(I).Name Then
                                If IsDBNull(Rs8.Fields(I)) Then
                                    If Rs2.Fields(I).Type = 202 Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(I).Value = Rs8.Fields(I)
                                End If
                            Else
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            End If
                        Next
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs2.Requery()
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                    End If
                    ' Rs8 is closed whichever copy path ran, and again Conn8 only outside
                    ' LOCAL/AZURE.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
                    RsOp8 = "N"
                Else
                    ' An existing row gets each DBNull field replaced by "" (Type 202) or 0 and
                    ' saved, so later string and number reads of this row do not meet nulls.
                    For I As Integer = 0 To Rs2.Fields.Count - 1
                        If IsDBNull(Rs2.Fields(I)) Then
                            If Rs2.Fields(I).Type = 202 Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        End If
                    Next
                    Rs2.Update()
                    ' A blank QDLR is filled from the PI's base record in PIRECORD.MDB. The rest
                    ' of the row stays as it is.
                    If Trim(Rs2.Fields("QDLR").Value) = "" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir$(TempMdb)) = "" Then AdoPiRcFile()
                            CheckDbConnecting()
                            Rs9 = New Recordset
                            Rs9.CursorLocation = CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        Rs9.Seek(PINO, SeekEnum.adSeekFirstEQ)
                        If Not Rs9.EOF Then
                            ' Only QDLR is copied, and only when the PI exists in PIRECORD.
                            ' Otherwise the field stays blank.
                            Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                            Rs2.Update()
                        End If
                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                        RsOp9 = "N"
                    End If
                End If
            End If
        Else
            PKNO = PKNO
            ' CMB branch: the record lives in CMBMORE.MDB under PkDir, with the same upgrade
            ' prompt rules as PIMORE, driven by CmbMoreChange.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoCmbMore()
                If CmbMoreChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.No Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            CmbMoreOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        CmbMoreOldToNew()
                    End If
                End If
                ' AdoCmbMore is called again after any conversion, before the file is opened. When
                ' the conversion is declined, Rs2 is not opened here.
                If DontDoNow <> "Y" Then
                    AdoCmbMore()
                    Mdb2 = PkDir & "CMBMORE.MDB;"
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = CursorLocationEnum.adUseServer
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            Else
                ' In LOCAL/AZURE mode CMBMORE.MDB is created only when missing, then opened
                ' through the shared TempConn.
                TempMdb = PkDir & "CMBMORE.MDB"
                TempsqlStr = "PIRECORD"
                If Trim(Dir$(TempMdb)) = "" Then AdoCmbMore()
                CheckDbConnecting()
                Rs2 = New Recordset
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
            If DontDoNow <> "Y" Then
                ' The CMB row is sought on the trimmed PI number and PKTRN. PKTRN is not
                ' recomputed in this branch.
                Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                ' A missing CMB row is taken from PIMORE.MDB. The lookup tries the same batch
                ' first, then any batch of the PI, then an empty row.
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        AdoPiMore()
                        Mdb9 = OperDir & "PIMORE.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    Else
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir$(TempMdb)) = "" Then AdoPiMore()
                        CheckDbConnecting()
                        Rs9 = New Recordset
                        Rs9.CursorLocation = CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    End If
                    ' The first attempt uses the exact PI and batch in PIMORE.
                    Rs9.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        Rs2.AddNew()
                        ' Copies by position with blank fill, as above. The loop runs over the
                        ' source's columns, so Rs2 columns past that count stay unset.
                        For I As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                If IsDBNull(Rs9.Fields(I)) Then
                                    If Rs2.Fields(I).Type = 202 Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(I).Value = Rs9.Fields(I)
                                End If
                            Else
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            End If
                        Next
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                        RsOp9 = "N"
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                    Else
                        ' Falls back to seeking on the PI number alone, which lands on the first
                        ' PIMORE row of that PI whatever its batch.
                        Rs9.Requery()
                        Rs9.Index = "PINUMBER"
                        Rs9.Seek(PINO, SeekEnum.adSeekFirstEQ)
                        If Not Rs9.EOF Then
                            ' Tells the user which batch is used as the template. BATCH is then
                            ' rewritten to PKTRN, so the new row still belongs to the requested
                            ' batch.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 第 " & PKTRN & " 批的 表頭表尾明細資料, 系統將隨機調 " & Rs9.Fields("BATCH").Value & " 批的資料 !!!!")

                            Rs2.AddNew()
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                    If IsDBNull(Rs9.Fields(I)) Then
                                        If Rs2.Fields(I).Type = 202 Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(I).Value = Rs9.Fields(I).Value
                                    End If
                                Else
                                    If Rs2.Fields(I).Type = 202 Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                End If
                            Next
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                            RsOp9 = "N"
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                        Else
                            ' No PIMORE data at all for this PI. A blank row is written with only
                            ' PINUMBER and BATCH set, so the later seek still finds it.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 任何一批的 表頭表尾明細資料, 所有資料都得自己填 !!!!")
                            Rs2.AddNew()
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            Next
                            ' PINUMBER and BATCH are set by hand because nothing was copied, and
                            ' the seek below needs both key parts.
                            Rs2.Fields("PINUMBER").Value = PINO
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                            RsOp9 = "N"
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                        End If
                    End If
                Else

                    ' An existing CMB row is reloaded and found again before its AM value is saved
                    ' in MDCI for the comparison below.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                    MDCI = Rs2.Fields("AM").Value
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        AdoPiRcFile()
                        Mdb9 = OperDir & "PIRECORD.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    Else
                        TempMdb = OperDir & "PIRECORD.MDB"
                        TempsqlStr = "PIRECORD"
                        CheckDbConnecting()
                        Rs9 = New Recordset
                        Rs9.CursorLocation = CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    End If
                    ' The PI's base record in PIRECORD.MDB is the reference. QDLR is always
                    ' refreshed from it.
                    Rs9.Seek(PINO, SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                        ' AM is overwritten only when the trimmed values differ. Example: MDCI "X"
                        ' and PIRECORD AM "Y" replace it, while "X " against "X" leaves it.
                        If Trim(Rs9.Fields("AM").Value) <> Trim(MDCI) Then Rs2.Fields("AM").Value = Rs9.Fields("AM").Value
                        Rs2.Update()
                    End If
                    Rs9.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                    RsOp9 = "N"

                    ' The final requery and seek leave Rs2 on the updated CMB row for whatever
                    ' runs next on this form.
                    Rs2.Requery()
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
                End If
            End If
        End If

    End Sub
End Class
