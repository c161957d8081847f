' Copies the shipping-document detail row of one PI number and batch (OPINO, OPKTRN) to another
' (PINO, PKTRN), or, when PIQT is "CMB", builds or refreshes the (PINO, PKTRN) row in CMBMORE.MDB.
' The normal path opens the PIRECORD table in PIMORE.MDB under OperDir and in PKMORE.MDB under
' PkDir, and uses indexed Seek to find which source and target rows exist. It asks before
' overwriting, then stages each source row in a database under C:\TOPEXP with its key changed, and
' writes that staged row back as a new or replaced target row. The CMB path fills its row from
' PIMORE.MDB by exact key, then by PI number alone, then as blanks. Connections, recordsets and
' the RsOpN "Y"/"N" open flags are shared variables declared outside this method.
Imports System
Imports ADODB
Imports ADOX
Imports JRO
Imports System.Data.OleDb

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads OPINO/OPKTRN as the source key and PINO/PKTRN as the target key, and PIQT, CaseType,
    ''' GoVer, PSWD, OperDir and PkDir as settings. Every recordset is opened with adCmdTableDirect
    ''' and a server cursor, because ADO Seek needs a table opened directly, with Index set to
    ''' "PINUMBER".
    ''' </summary>
    Sub DoShpDocCopy()
        Dim I As Integer
        ' Any PIQT other than "CMB" takes the copy path; "CMB" takes the CMBMORE path in the Else
        ' branch at the end.
        If PIQT <> "CMB" Then
            Call AdoPiMore()
            Mdb2 = OperDir & "PIMORE.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New Connection
            Rs2 = New Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                              Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            ' Before each lookup the code requeries, sets Index back to "PINUMBER" and seeks with
            ' a two-value key (PI number, batch). adSeekFirstEQ lands on the first matching row,
            ' and EOF becomes true when there is none.
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
            ' HH, II, GG and FF are only ever set in this method. They are cleared here first, so
            ' each flag is set only when its record is found in this run.
            HH = "" : II = "" : GG = "" : FF = ""
            ' HH and GG record that the source row exists in PIMORE and PKMORE. II and FF record
            ' that the target row already exists, and FF decides whether the user is asked about
            ' overwriting.
            If Not Rs2.EOF Then HH = "OLDPIMHAVE"
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then II = "NEWPIMHAVE"
            ' The same lookups are repeated on PKMORE.MDB. SqlString2 is reused as the table name,
            ' which is "PIRECORD" in both files.
            Call PkMoreFile()
            Mdb3 = PkDir & "PKMORE.MDB;"
            SqlString3 = "PIRECORD"
            Conn3 = New Connection
            Rs3 = New Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                              Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            Rs3.Index = "PINUMBER"
            Rs3.Open(SqlString2, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
            Rs3.Requery()
            Rs3.Index = "PINUMBER"
            Rs3.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then GG = "OLDPKMHAVE"
            Rs3.Requery()
            Rs3.Index = "PINUMBER"
            Rs3.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then FF = "NEWPKMHAVE"
            ' The copy stops only when the source row is missing from both databases. If just one
            ' has it, the copy goes on, and the Not EOF guards further down skip the database that
            ' lacks it.
            If HH <> "OLDPIMHAVE" And GG <> "OLDPKMHAVE" Then
                MsgBox("系統中沒有 " & OPINO & " 第 " & OPKTRN & " 的裝船文件記錄 !! 無法 COPY ")
                Rs2.Close()
                ' Conn2 is closed only when GoVer is neither "LOCAL" nor "AZURE", while Conn3 is
                ' always closed. Every exit path in the copy branch repeats this same rule.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                RsOp2 = "N"
                Rs3.Close()
                Conn3.Close()
                RsOp3 = "N"
                ' Each path in the copy branch ends by closing this form and showing EXPALL.
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            ' A target row in either database triggers the Yes/No prompt, which warns that data
            ' already exists. MsgBox style 4 is vbYesNo, so only vbYes goes on to copy, and No
            ' just closes everything.
            If II = "NEWPIMHAVE" Or FF = "NEWPKMHAVE" Then
                HH1 = MsgBox("已經有資料了 !! 是否覆蓋, (Y) 覆蓋, (N) 不要覆蓋 ! ", 4)
                If HH1 = vbYes Then
                    ' Any staging file left from an earlier run is deleted first. AdoPiMore is
                    ' then called with TODES set to "TEMP", and the code opens
                    ' C:\TOPEXP\PIMORE.MDB right after, so it needs that call to leave a database
                    ' there.
                    If Trim(Dir("C:\TOPEXP\PIMORE.MDB")) <> "" Then Kill("C:\TOPEXP\PIMORE.MDB")
                    TODES = "TEMP"
                    Call AdoPiMore()
                    TODES = ""
                    Mdb6 = "C:\TOPEXP\PIMORE.MDB;"
                    SqlString6 = "PIRECORD"
                    Conn6 = New Connection
                    Rs6 = New Recordset
                    Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                      Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs6.CursorLocation = CursorLocationEnum.adUseServer
                    Rs6.Index = "PINUMBER"
                    Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp6 = "Y"
                    ' The source row is found again, because the earlier Seek for the target key
                    ' moved the cursor away from it.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
                    If Not Rs2.EOF Then
                        For I = 0 To Rs2.Fields.Count - 1
                            ' Null fields in the source row are replaced in place and saved back
                            ' to the source record. Type 202 is ADO adVarWChar, a Unicode string,
                            ' which gets ""; every other type gets 0. For example, a null text
                            ' column becomes "" and a null numeric column becomes 0, both in the
                            ' source and in the copy.
                            If IsDBNull(Rs2.Fields(I).Value) Then
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                                ' Update runs once per null field. Each replacement is therefore
                                ' committed before the next field is looked at.
                                Rs2.Update()
                            End If
                        Next
                        ' The row passes through the staging table because Rs2 has only one
                        ' current record. Copying straight from the source row into a target row
                        ' of the same recordset would lose the source values as soon as the cursor
                        ' moved. Fields are matched by position, so the staging table must have
                        ' the same column order as the source.
                        Rs6.AddNew()
                        For I = 0 To Rs6.Fields.Count - 1
                            Rs6.Fields(I).Value = Rs2.Fields(I).Value
                        Next
                        ' Only the key columns change: PINUMBER and BATCH take the target's PI
                        ' number and batch, and every other column keeps the source's value.
                        Rs6.Fields("PINUMBER").Value = PINO
                        Rs6.Fields("BATCH").Value = PKTRN
                        Rs6.Update()
                        ' The target row is looked up again. If it is missing, a new row is added
                        ' with every field copied from staging. If it exists, its nulls are first
                        ' cleared the same way and then every field is overwritten.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF Then
                            Rs2.AddNew()
                            For I = 0 To Rs2.Fields.Count - 1
                                Rs2.Fields(I).Value = Rs6.Fields(I).Value
                            Next
                            Rs2.Update()
                        Else
                            ' The null-clearing pass is followed at once by a full overwrite from
                            ' Rs6, so only the intermediate Update calls see the replaced values.
                            For I = 0 To Rs2.Fields.Count - 1
                                If IsDBNull(Rs2.Fields(I).Value) Then
                                    If Rs2.Fields(I).Type = 202 Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                    Rs2.Update()
                                End If
                            Next
                            For I = 0 To Rs2.Fields.Count - 1
                                Rs2.Fields(I).Value = Rs6.Fields(I).Value
                            Next
                            Rs2.Update()
                        End If
                    End If
                    ' The PKMORE.MDB half repeats the PIMORE.MDB steps with PkMoreFile, TODBS, Rs3
                    ' as the live table and Rs7 as the staging table at C:\TOPEXP\PKMORE.MDB.
                    If Trim(Dir("C:\TOPEXP\PKMORE.MDB")) <> "" Then Kill("C:\TOPEXP\PKMORE.MDB")
                    TODBS = "TEMP"
                    Call PkMoreFile()
                    TODBS = ""
                    Mdb7 = "C:\TOPEXP\PKMORE.MDB;"
                    SqlString7 = "PIRECORD"
                    Conn7 = New Connection
                    Rs7 = New Recordset
                    Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                      Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs7.CursorLocation = CursorLocationEnum.adUseServer
                    Rs7.Index = "PINUMBER"
                    Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp7 = "Y"
                    Rs3.Requery()
                    Rs3.Index = "PINUMBER"
                    Rs3.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
                    If Not Rs3.EOF Then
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
                        ' Staging works the same way as for Rs6: the fields are copied by
                        ' position, and the key is then changed to (PINO, PKTRN).
                        Rs7.AddNew()
                        For I = 0 To Rs7.Fields.Count - 1
                            Rs7.Fields(I).Value = Rs3.Fields(I).Value
                        Next
                        Rs7.Fields("PINUMBER").Value = PINO
                        Rs7.Fields("BATCH").Value = PKTRN
                        Rs7.Update()
                        ' The target is found or created in PKMORE.MDB the same way as in
                        ' PIMORE.MDB, using the values from Rs7.
                        Rs3.Requery()
                        Rs3.Index = "PINUMBER"
                        Rs3.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF Then
                            Rs3.AddNew()
                            For I = 0 To Rs3.Fields.Count - 1
                                Rs3.Fields(I).Value = Rs7.Fields(I).Value
                            Next
                            Rs3.Update()
                        Else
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
                            For I = 0 To Rs3.Fields.Count - 1
                                Rs3.Fields(I).Value = Rs7.Fields(I).Value
                            Next
                            Rs3.Update()
                        End If
                    End If
                    ' The success message is shown even when one database had no source row and
                    ' nothing was copied for it.
                    MsgBox("複製好了 !!!!")
                    Rs2.Close()
                    ' All four recordsets and their connections are closed, and each RsOp flag is
                    ' set to "N". Conn2 still follows the GoVer rule.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                    RsOp2 = "N"
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    Rs6.Close()
                    Conn6.Close()
                    RsOp6 = "N"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    If Trim(Dir("C:\TOPEXP\PKMORE.MDB")) <> "" Then
                    End If
                    If Trim(Dir("C:\TOPEXP\PIMORE.MDB")) <> "" Then
                    End If
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' When the user answers No, only the two live databases are closed, because no
                    ' staging database was opened on this path.
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                    RsOp2 = "N"
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    Me.Close()
                    EXPALL.Show()
                End If
            Else
                ' When neither database has a target row, the code runs the same staging and copy
                ' steps as the overwrite branch above, without a prompt. A change to one branch
                ' must be made in the other as well.
                If Trim(Dir("C:\TOPEXP\PIMORE.MDB")) <> "" Then Kill("C:\TOPEXP\PIMORE.MDB")
                TODES = "TEMP"
                Call AdoPiMore()
                TODES = ""
                Mdb6 = "C:\TOPEXP\PIMORE.MDB;"
                SqlString6 = "PIRECORD"
                Conn6 = New Connection
                Rs6 = New Recordset
                Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                 Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs6.CursorLocation = CursorLocationEnum.adUseServer
                Rs6.Index = "PINUMBER"
                Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp6 = "Y"
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
                ' These steps match the PIMORE.MDB copy in the overwrite branch: clear nulls in
                ' the source, stage it with the new key, then insert or overwrite the target.
                If Not Rs2.EOF Then
                    For I = 0 To Rs2.Fields.Count - 1
                        If IsDBNull(Rs2.Fields(I).Value) Then
                            If Rs2.Fields(I).Type = 202 Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                            Rs2.Update()
                        End If
                    Next
                    ' Staging copies the fields by position from Rs2 into a new Rs6 row, then sets
                    ' PINUMBER and BATCH to the target key.
                    Rs6.AddNew()
                    For I = 0 To Rs6.Fields.Count - 1
                        Rs6.Fields(I).Value = Rs2.Fields(I).Value
                    Next
                    Rs6.Fields("PINUMBER").Value = PINO
                    Rs6.Fields("BATCH").Value = PKTRN
                    Rs6.Update()
                    ' Here the target usually does not exist, so the AddNew branch is the common
                    ' one. The overwrite branch still covers a row added since the first lookup.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF Then
                        Rs2.AddNew()
                        For I = 0 To Rs2.Fields.Count - 1
                            Rs2.Fields(I).Value = Rs6.Fields(I).Value
                        Next
                        Rs2.Update()
                    Else
                        For I = 0 To Rs2.Fields.Count - 1
                            If IsDBNull(Rs2.Fields(I).Value) Then
                                If Rs2.Fields(I).Type = 202 Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                                Rs2.Update()
                            End If
                        Next
                        For I = 0 To Rs2.Fields.Count - 1
                            Rs2.Fields(I).Value = Rs6.Fields(I).Value
                        Next
                        Rs2.Update()
                    End If
                End If
                ' The PKMORE.MDB copy repeats through the C:\TOPEXP staging file, as in the
                ' overwrite branch.
                If Trim(Dir("C:\TOPEXP\PKMORE.MDB")) <> "" Then Kill("C:\TOPEXP\PKMORE.MDB")
                TODBS = "TEMP"
                Call PkMoreFile()
                TODBS = ""
                Mdb7 = "C:\TOPEXP\PKMORE.MDB;"
                SqlString7 = "PIRECORD"
                Conn7 = New Connection
                Rs7 = New Recordset
                Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                  Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs7.CursorLocation = CursorLocationEnum.adUseServer
                Rs7.Index = "PINUMBER"
                Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp7 = "Y"
                Rs3.Requery()
                Rs3.Index = "PINUMBER"
                Rs3.Seek(New Object() {OPINO, OPKTRN}, SeekEnum.adSeekFirstEQ)
                ' With no source row in PKMORE.MDB, this whole block is skipped, and the target
                ' there stays as it was.
                If Not Rs3.EOF Then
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
                    Rs7.AddNew()
                    For I = 0 To Rs7.Fields.Count - 1
                        Rs7.Fields(I).Value = Rs3.Fields(I).Value
                    Next
                    Rs7.Fields("PINUMBER").Value = PINO
                    Rs7.Fields("BATCH").Value = PKTRN
                    Rs7.Update()
                    ' The target is found or created with the values staged in Rs7.
                    Rs3.Requery()
                    Rs3.Index = "PINUMBER"
                    Rs3.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    If Rs3.EOF Then
                        Rs3.AddNew()
                        For I = 0 To Rs3.Fields.Count - 1
                            Rs3.Fields(I).Value = Rs7.Fields(I).Value
                        Next
                        Rs3.Update()
                    Else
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
                        For I = 0 To Rs3.Fields.Count - 1
                            Rs3.Fields(I).Value = Rs7.Fields(I).Value
                        Next
                        Rs3.Update()
                    End If
                End If
                ' Cleanup closes all four recordsets and connections and returns to EXPALL, the
                ' same as in the overwrite branch.
                MsgBox("複製好了 !!!!")
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                RsOp2 = "N"
                Rs3.Close()
                Conn3.Close()
                RsOp3 = "N"
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                If Trim(Dir("C:\TOPEXP\PKMORE.MDB")) <> "" Then
                End If
                If Trim(Dir("C:\TOPEXP\PIMORE.MDB")) <> "" Then
                End If
                Me.Close()
                EXPALL.Show()
            End If
        Else
            '從 CMB-MORE.MDB 複製
            PKNO = PKNO
            ' CMBMORE.MDB is opened under PkDir, not OperDir, and is keyed by the same PINUMBER
            ' index.
            Call AdoCmbMore()  'PkNO 可能改變
            Mdb2 = PkDir & "CMBMORE.MDB;"
            Conn2 = New Connection
            Rs2 = New Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                              Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            SqlString2 = "PIRECORD"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            ' No Requery is needed before this Seek, because the recordset has just been opened.
            Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
            ' When CMBMORE has no (PINO, PKTRN) row, a new one is built from PIMORE.MDB. The code
            ' tries three cases in order: an exact PI number and batch match, then any batch of
            ' that PI number, then an empty row.
            If Rs2.EOF Then
                Call AdoPiMore()
                Mdb9 = OperDir & "PIMORE.MDB;"
                Conn9 = New Connection
                Rs9 = New Recordset
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                  Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.CursorLocation = CursorLocationEnum.adUseServer
                SqlString9 = "PIRECORD"
                Rs9.Index = "PINUMBER"
                Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp9 = "Y"
                ' This is the exact match: PIMORE has the same PI number and batch, so its values
                ' can be copied as they are.
                Rs9.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                If Not Rs9.EOF Then
                    '--------------------------------
                    Rs2.AddNew()
                    ' Columns are paired by position, and a value is copied only when the column
                    ' names at that position agree. A null value, or a column whose name differs,
                    ' gets "" for type 202 (adVarWChar) and 0 otherwise. Rs2 must have at least as
                    ' many columns as Rs9, because the same index is used on both.
                    For I = 0 To Rs9.Fields.Count - 1
                        If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                            If IsDBNull(Rs9.Fields(I).Value) Then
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
                    ' BATCH is set from PKTRN again after the copy. PINUMBER already equals PINO
                    ' through the matching Seek.
                    Rs2.Fields("BATCH").Value = PKTRN
                    Rs2.Update()
                    Rs9.Close()
                    Conn9.Close()
                    RsOp9 = "N"
                    ' After each insert, the CMBMORE recordset is requeried and seeks the new row.
                    ' Rs2 is left open and positioned on (PINO, PKTRN), with RsOp2 still "Y".
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                Else
                    ' Seek is given PINO alone, so it matches on the first index column only and
                    ' lands on the first row for that PI number, whatever its batch.
                    Rs9.Requery()
                    Rs9.Index = "PINUMBER"
                    Rs9.Seek(PINO)
                    If Not Rs9.EOF Then
                        ' The message names the batch that was found and warns that its data is
                        ' used instead of the requested batch.
                        MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 第 " & PKTRN & " 批的 表頭表尾明細資料, 系統將隨機調 " & Rs9.Fields("BATCH").Value & " 批的資料 !!!!")
                        Rs2.AddNew()
                        For I = 0 To Rs9.Fields.Count - 1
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
                        ' The borrowed row keeps the donor batch's values but is stored under the
                        ' requested batch PKTRN. PINUMBER already equals PINO from the Seek.
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    Else
                        ' When PIMORE has no row for this PI number at all, the new row gets only
                        ' type defaults. The message tells the user that every field must be
                        ' filled in by hand.
                        MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 任何一批的 表頭表尾明細資料, 所有資料都得自己填 !!!!")
                        Rs2.AddNew()
                        For I = 0 To Rs9.Fields.Count - 1
                            If Rs2.Fields(I).Type = 202 Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        Next
                        ' Here the key has to be set explicitly, since no source row supplied
                        ' PINUMBER.
                        Rs2.Fields("PINUMBER").Value = PINO
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    End If
                End If
            Else
                ' When the CMBMORE row already exists, it is refreshed from PIMORE only for
                ' CaseType "STA", "STB" or "STM". Other case types leave it as it is.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Call AdoPiMore()
                    Mdb9 = OperDir & "PIMORE.MDB;"
                    Conn9 = New Connection
                    Rs9 = New Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                      Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                    Rs9.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    ' No AddNew is called here, so the fields are written over the existing
                    ' CMBMORE row where Rs2 is positioned. The same name-and-position matching and
                    ' null defaults apply.
                    If Not Rs9.EOF Then
                        For I = 0 To Rs9.Fields.Count - 1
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
                        ' BATCH is set to PKTRN before Update, and the row is then found again so
                        ' Rs2 stays positioned on it.
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                        Rs2.Requery()
                        Rs2.Seek(New Object() {PINO, PKTRN}, SeekEnum.adSeekFirstEQ)
                    Else
                        ' When PIMORE has no exact match, only the PIMORE connection is closed,
                        ' and the existing CMBMORE row is left as it was.
                        Rs9.Close()
                        Conn9.Close()
                        RsOp9 = "N"
                    End If
                End If
            End If
        End If
    End Sub
End Class
