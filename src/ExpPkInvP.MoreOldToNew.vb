' Rebuilds three Jet databases with a new layout while keeping their existing rows: PKMORE and
' CMBMORE under PkDir, and PIMORE under OperDir. Each method first rotates the files on disk, so
' the current database becomes the OLD copy and the previous OLD copy becomes OLD2. It then has
' ExpBrarorexA create the fresh database and opens the fresh one through Conn18/Rs18 and the OLD
' copy through Conn15/Rs15, both as table-direct cursors on index PINUMBER. For each old row whose
' PINUMBER+BATCH key is absent from the new table, a blank row is added and
' ExpBrarorexA.PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields runs while both recordsets are
' positioned. Both recordsets and both connections are closed at the end.
Imports ADODB

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ' 檢查PM檔換檔(部分原有欄位先搬到新檔) (盤.電估算)(PkMore.Mdb) 
    Public Sub PkMoreOldToNew()
        ' 若..ADO PKMORE 檔存在, 刪除舊備份檔(PKMOREOLD2.Mdb)
        If Trim(Dir$(PkDir & "PKMOREOLD2.MDB", FileAttribute.Normal)) <> "" Then
            ' OLD2 must be deleted first, because renaming OLD to OLD2 below would fail while a
            ' file with that name still exists.
            Kill(PkDir & "PKMOREOLD2.MDB")
        End If
        ' 若..ADO PKMORE 檔存在, 換新備份檔(PKMOREOLD.Mdb => PKMOREOLD2.Mdb)
        If Trim(Dir$(PkDir & "PKMOREOLD.MDB", FileAttribute.Normal)) <> "" Then
            ' RenameFile takes only the new file name, so the file stays in PkDir. After two runs,
            ' OLD holds the database from the previous run and OLD2 the one before it.
            My.Computer.FileSystem.RenameFile(PkDir & "PKMOREOLD.MDB", "PKMOREOLD2.MDB")

        End If
        ' 若..新 PKMORE 檔存在, 換新備份檔(PKMOREOLD.Mdb) (新檔名)
        If Trim(Dir$(PkDir & "PKMORE.MDB", FileAttribute.Normal)) <> "" Then
            ' Moving the current database aside clears the PKMORE.MDB name, so the create call
            ' below can build an empty file in its place. The OLD file it leaves behind is the
            ' migration source opened further down.
            My.Computer.FileSystem.RenameFile(PkDir & "PKMORE.MDB", "PKMOREOLD.MDB")

        End If

        ' 建立新 PKMORE 資料庫及欄位
        ExpBrarorexA.PkMoreFile()

        ' 開啟新::ADO PKMORE 資料檔(PIRECORD 資料表)
        Conn18 = New ADODB.Connection
        ' Conn18/Rs18 always refer to the new database and Conn15/Rs15 to the old one; the
        ' field-transfer call relies on both being open.
        Rs18 = New ADODB.Recordset
        ' The trailing semicolon in the path ends the Data Source keyword, so the password keyword
        ' can be appended directly in the connection string.
        Mdb18 = PkDir & "PKMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"       'PINO+BATCH
        ' Seek works only on a server-side cursor opened with adCmdTableDirect and with Index set,
        ' which is why both recordsets are opened this way.
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp18 is set to "Y" while Rs18 is open and reset to "N" after it is closed.
        RsOp18 = "Y"

        ' 開啟舊::ADO PKMORE 資料檔(PIRECORD 資料表)
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = PkDir & "PKMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"        'PINO+BATCH
        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"

        ' With a keyset cursor RecordCount gives the real row count. If it is 0, the loop is
        ' skipped and the new database stays empty.
        TfrTrec = Rs15.RecordCount      ' 讀取舊檔總筆數
        If TfrTrec > 0 Then
            ' Requery reopens the cursor, so the index is assigned again before MoveFirst so that
            ' rows are read in PINUMBER+BATCH order.
            Rs15.Requery()
            Rs15.Index = "PINUMBER"     'PINO+BATCH
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do Until Rs15.EOF = True
                ' Shows progress in the form caption. For example, with 3 old rows it reads 共有 3
                ' 筆..., 目前轉到第 1 筆 on the first pass and reaches 第 3 筆 on the last.
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                ' 將舊::ADO::PKMORE 欄位搬到新:: PK MoreDb 欄位
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)       '取得舊::ADO::PKMORE::PIRECORD資料
                Rs18.Requery()
                Rs18.Index = "PINUMBER"     'PINO+BATCH
                ' Requery first makes rows added on earlier passes visible to Seek. If the key is
                ' not found, Rs18 ends at EOF. A repeated PINUMBER+BATCH pair in the old file is
                ' therefore found on its second pass and skipped, so only its first row is carried
                ' over.
                Rs18.Seek(New Object() {NPINO, PkBth}, SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew()
                        For As1 As Integer = 0 To Rs18.Fields.Count - 1
                            ' 202 is ADO's adVarWChar. Text columns start as an empty string and
                            ' every other column starts as 0, so the new row has no Null values
                            ' before the transfer.
                            If Rs18.Fields(As1).Type = 202 Then             ' 文字型
                                Rs18.Fields(As1).Value = ""
                            Else                                            ' 數值型
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next
                        ' This first Update saves the blank row. The transfer call then runs with
                        ' Rs18 on that row and Rs15 on the matching old row, and the second Update
                        ' saves what it changed.
                        Rs18.Update()
                        ' 舊檔Field => 新檔Field (新檔多出部分)
                        ExpBrarorexA.PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()        ' 將舊ADO資料欄位轉入新檔欄位
                        ' 將資料存入
                        Rs18.Update()
                    End If
                End If
                ' The counter advances together with the cursor, so the caption number always
                ' matches the old row being processed.
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
        ' Each recordset is closed before its connection, and the references are cleared so that
        ' the next method can create fresh objects in the same variables.
        Rs15.Close()
        Rs15 = Nothing
        RsOp15 = "N"
        Conn15.Close()
        Conn15 = Nothing

        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing

    End Sub
    ' 檢查CM檔換檔(部分原有欄位先搬到新檔) (盤.電估算)(CmbMore.Mdb) 
    Public Sub CmbMoreOldToNew()
        ' 若..ADO CMBMORE 檔存在, 刪除舊備份檔(CMBMOREOLD2.Mdb)
        If Trim(Dir$(PkDir & "CMBMOREOLD2.MDB", FileAttribute.Normal)) <> "" Then
            ' CmbMoreOldToNew repeats the same rotate, create and copy steps for CMBMORE.MDB,
            ' which is also in PkDir.
            Kill(PkDir & "CMBMOREOLD2.MDB")
        End If
        ' 若..ADO CMBMORE 檔存在, 換新備份檔(CMBMOREOLD.Mdb => CMBMOREOLD2.Mdb)
        If Trim(Dir$(PkDir & "CMBMOREOLD.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(PkDir & "CMBMOREOLD.MDB", "CMBMOREOLD2.MDB")

        End If
        ' 若..新 CMBMORE 檔存在, 換新備份檔(CMBMOREOLD.Mdb) (新檔名)
        If Trim(Dir$(PkDir & "CMBMORE.MDB", FileAttribute.Normal)) <> "" Then
            ' As with PKMORE, this frees the CMBMORE.MDB name for AdoCmbMore and leaves the old
            ' data in CMBMOREOLD.MDB.
            My.Computer.FileSystem.RenameFile(PkDir & "CMBMORE.MDB", "CMBMOREOLD.MDB")

        End If

        ' 建立新 CMBMORE 資料庫及欄位
        ExpBrarorexA.AdoCmbMore()

        ' 開啟::新ADO CmbMore 資料檔(PIRECORD 資料表)
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        ' The new CMBMORE database is opened with the same password and the same PIRECORD table
        ' and PINUMBER index as PKMORE.
        Mdb18 = PkDir & "CMBMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"       'PINO+BATCH
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        ' 開啟::ADO::舊CMBMORE資料檔(PIRECORD 資料表)
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = PkDir & "CMBMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"     'PINO+BATCH
        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount      ' 讀取舊檔總筆數
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER" 'PINO+BATCH
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do Until Rs15.EOF = True
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                ' 將舊::ADO::CMBMORE 欄位搬到新:: PK CmbMoreDb 欄位
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)       '取得::舊ADO::CMBMORE::PIRECORD資料
                Rs18.Requery()
                Rs18.Index = "PINUMBER"       'PINO+BATCH
                ' The same Requery-then-Seek check on PINUMBER+BATCH means a key that is already
                ' present in the new table is skipped.
                Rs18.Seek(New Object() {NPINO, PkBth}, SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew()
                        For As1 As Integer = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(As1).Type = 202 Then             ' 文字型
                                Rs18.Fields(As1).Value = ""
                            Else                                            ' 數值型
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next
                        ' This saves the blank row before the shared transfer call fills it; the
                        ' later Update saves the filled values.
                        Rs18.Update()
                        ' 將舊檔Field => 新檔Field (新檔多出部分)
                        ExpBrarorexA.PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()        ' 將舊ADO資料欄位轉入新檔欄位
                        ' 將資料存入
                        Rs18.Update()
                    End If
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
        ' This releases the old CMBMOREOLD.MDB handle first, and then the new database.
        Rs15.Close()
        Rs15 = Nothing
        RsOp15 = "N"
        Conn15.Close()
        Conn15 = Nothing

        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing

    End Sub
    ' 檢查PI檔換檔(部分原有欄位先搬到新檔) (ADOT)(PIMOREMdb)
    Public Sub PimoreOldToNew()
        ' 若..ADO PIMORE 檔存在, 刪除舊備份檔(PIMOREOLD2.MDB)
        If Trim(Dir$(OperDir & "PIMOREOLD2.MDB", FileAttribute.Normal)) <> "" Then
            ' PimoreOldToNew works in OperDir instead of PkDir, but its backup rotation is the
            ' same as in the two methods above.
            Kill(OperDir & "PIMOREOLD2.MDB")
        End If
        ' 若..ADO PIMORE 檔存在, 換新備份檔(PIMOREOLD.Mdb => PIMOREOLD2.Mdb)
        If Trim(Dir$(OperDir & "PIMOREOLD.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIMOREOLD.MDB", "PIMOREOLD2.MDB")

        End If
        ' 若..新 PIMORE 檔存在, 換新備份檔(PIMOREOLD.Mdb) (新檔名)
        If Trim(Dir$(OperDir & "PIMORE.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIMORE.MDB", "PIMOREOLD.MDB")

        End If

        ' 建立新 PIMORE 資料庫及欄位
        ExpBrarorexA.AdoPiMore()

        ' 開啟::此一ADO PIMORE 資料檔(PIRECORD 資料表)
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        ' The new database is created by AdoPiMore; its PIRECORD table is opened through Rs18 as
        ' in the other methods.
        Mdb18 = OperDir & "PIMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"       'PINO+BATCH
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        ' 開啟::舊ADO::PIMORE 資料檔(PIRECORD 資料表)
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"        'PINO+BATCH
        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount      ' 讀取舊檔總筆數
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"     'PINO+BATCH
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do Until Rs15.EOF = True
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                ' 將::舊ADO::PIMORE 欄位搬到 新:: ADO PiMore 欄位
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)       '取得::舊ADO::PIMORE::PIRECORD資料
                Rs18.Requery()
                Rs18.Index = "PINUMBER"     'PINO+BATCH
                ' When no matching key is found, this adds one row per old PINUMBER+BATCH pair, as
                ' the loops above do.
                Rs18.Seek(New Object() {NPINO, PkBth}, SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew()
                        For As1 As Integer = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(As1).Type = 202 Then             ' 文字型
                                Rs18.Fields(As1).Value = ""
                            Else                                            ' 數值型
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next

                        ' This saves the zero/empty defaults, so the shared transfer call always
                        ' starts from a row with no Null fields.
                        Rs18.Update()
                        ' 舊ADO資料欄位 => 此一ADO資料欄位 (此一ADO資料檔多出部分)
                        ExpBrarorexA.PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()        ' 將舊ADO資料欄位轉入新檔欄位
                        ' 將資料存入
                        Rs18.Update()
                    End If
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1

            Loop
        End If
        ' This closes the old PIMORE source and then the new file, and marks both recordsets as
        ' closed through the RsOp flags.
        Rs15.Close()
        Rs15 = Nothing
        RsOp15 = "N"
        Conn15.Close()
        Conn15 = Nothing

        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing

    End Sub

End Class
