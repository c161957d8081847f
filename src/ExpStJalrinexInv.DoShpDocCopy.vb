' Copies the shipping-document record of one PI and batch (OPINO, OPKTRN) to another PI and batch
' (PINO, PKTRN) in Jet databases opened through ADODB. PIQT chooses the store: for "CMB" it is the
' PIRECORD table of CMBMORE.MDB under PkDir plus a header row in CMBRCRD, and otherwise the
' PIRECORD tables of PIMORE.MDB under OperDir and PKMORE.MDB under PkDir. Each copy goes from the
' source row into a fresh temporary database in C:\TOPEXP, where the row is re-keyed, and then
' back into the main table as a new or overwritten target row. Each RsOpN field is set to "Y" when
' its recordset opens and "N" when it closes. Every exit path ends in FormReNew except the
' declined overwrite on the PI path, which closes the form and shows EXPALL.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub DoShpDocCopy()
        ' HH, II, GG and FF are cleared first, so each flag is set only when its record is found
        ' in this run.
        HH = "" : II = "" : GG = "" : FF = ""
        ' The "CMB" value selects one PIRECORD table plus the CMBRCRD header table. Any other
        ' value, including an empty one, takes the path that works on two PIRECORD tables.
        If PIQT = "CMB" Then
            ' AdoCmbRcFile is called before the connection opens. The file opened is PkDir
            ' followed by CMBRCRD.MDB.
            Call AdoCmbRcFile()
            ' The connection string is built by concatenation. Mdb7 ends with a semicolon, so the
            ' Jet OLEDB:Database Password part can follow the data source directly.
            Mdb7 = PkDir & "CMBRCRD.MDB;"
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            With Conn7
                .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            End With
            With Rs7
                .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' Index is set before Open, and the table is opened with a server cursor and
                ' adCmdTableDirect. ADO Seek needs this combination, and the later Seek calls on
                ' PINOBTH depend on it.
                .Index = "PINOBTH"
                SqlString7 = "CMBRCRD"
                .Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            End With
            ' RsOp7 records that Rs7 is open. Every close below resets it to "N".
            RsOp7 = "Y"

            ' AdoCmbMore is called before CMBMORE.MDB in PkDir is opened as Rs2 on table PIRECORD,
            ' with the PINUMBER index and the same cursor setup as Rs7.
            Call AdoCmbMore()
            Mdb2 = PkDir & "CMBMORE.MDB;"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            With Conn2
                .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            End With
            With Rs2
                .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                .Index = "PINUMBER"
                SqlString2 = "PIRECORD"
                .Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp2 = "Y"

            ' First lookup on the two-part key (PI number, batch) with adSeekFirstEQ. EOF after
            ' the seek means no row has that key, so HH stays empty.
            With Rs2
                .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then HH = "OLDCMBHAVE"
            End With
            With Rs2
                ' Requery refreshes the recordset before the second seek. Index is set again so
                ' the seek still uses PINUMBER. II is set only when the target PI and batch
                ' already have a row.
                .Requery()
                .Index = "PINUMBER"
                .Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then II = "NEWCMBHAVE"
            End With

            ' Nothing is copied unless the source PI and batch exist. Both the CMBMORE and the
            ' CMBRCRD connections are closed on this path.
            If HH <> "OLDCMBHAVE" Then
                MsgBox("系統中沒有 " & OPINO & " 第 " & OPKTRN & " 的裝船文件記錄 !! 無法 COPY ")
                With Rs2
                    .Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End With
                With Rs7
                    .Close()
                    Conn7.Close()
                    RsOp7 = "N"
                End With
                Call FormReNew()
            Else
                ' The source row exists at this point. If the target also has a row, the user must
                ' confirm before anything is written. Otherwise the copy runs at once in the Else
                ' branch below, using the same steps.
                If II = "NEWCMBHAVE" Then
                    ' HH1 receives the MsgBox result. Only Yes continues; any other answer takes
                    ' the Else branch, which closes the recordsets without writing.
                    HH1 = MsgBox("系統中已經有 " & PINO & " 的附註條件了 ! 要蓋寫請點 YES ! ", MsgBoxStyle.YesNo)
                    If HH1 = MsgBoxResult.Yes Then
                        ' Dir returns an empty string when the file is absent, so Kill runs only
                        ' if a temporary CMBMORE.MDB is already in C:\TOPEXP. The file is removed
                        ' before AdoCmbMore is called with TODES set to "TEMP", and removed again
                        ' after the copy.
                        If Trim(Dir("C:\TOPEXP\CMBMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\CMBMORE.MDB")
                        End If

                        TODES = "TEMP"
                        Call AdoCmbMore()
                        ' TODES is cleared right after the call, so later calls to AdoCmbMore see
                        ' it empty again.
                        TODES = ""
                        ' Conn6 and Rs6 open the temporary file in C:\TOPEXP. They use the same
                        ' password, PIRECORD table and PINUMBER index as the main CMBMORE
                        ' database.
                        Mdb6 = "C:\TOPEXP\CMBMORE.MDB;"
                        Conn6 = New ADODB.Connection
                        Rs6 = New ADODB.Recordset
                        With Conn6
                            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        End With
                        With Rs6
                            .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            .Index = "PINUMBER"
                            SqlString6 = "PIRECORD"
                            .Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        End With
                        RsOp6 = "Y"

                        ' Seeks back to the source row. The last seek on Rs2 was for the target
                        ' key, so the cursor must be moved again.
                        With Rs2
                            .Requery()
                            .Index = "PINUMBER"
                            .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not .EOF Then
                                ' Each null field in the source row is replaced before copying.
                                ' Type 202 (adVarWChar, a variable-length Unicode string) gets an
                                ' empty string and any other type gets 0. Update writes this into
                                ' the source row itself, so the source record in the main table
                                ' loses its nulls too. For example, a null text remark becomes ""
                                ' and a null amount becomes 0.
                                For I As Integer = 0 To Rs2.Fields.Count - 1
                                    If IsDBNull(Rs2.Fields(I).Value) = True Then
                                        If Rs2.Fields(I).Type = 202 Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                        Rs2.Update()
                                    End If
                                Next I

                                ' AddNew creates one row in the temporary table, and fields are
                                ' paired by position J. The copy therefore relies on both PIRECORD
                                ' tables listing the same fields in the same order.
                                With Rs6
                                    .AddNew()
                                    For J As Integer = 0 To Rs6.Fields.Count - 1
                                        Rs6.Fields(J).Value = Rs2.Fields(J).Value
                                    Next J
                                    ' The key fields are overwritten after the copy, so the
                                    ' temporary row holds the source data under the target key.
                                    ' For example, source (A100, 1) and target (B200, 2) give a
                                    ' temporary row keyed B200, batch 2, with every other field
                                    ' taken from A100 batch 1.
                                    Rs6.Fields("PINUMBER").Value = PINO
                                    Rs6.Fields("BATCH").Value = PKTRN
                                    Rs6.Update()
                                End With

                                ' Requery and a fresh seek look for the target key in the main
                                ' table. From here on, the temporary row is the only source of
                                ' values.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                                ' If no target row exists yet, AddNew is called and every field is
                                ' copied from the temporary row by position, key fields included.
                                If Rs2.EOF Then
                                    Rs2.AddNew()
                                    For M As Integer = 0 To Rs2.Fields.Count - 1
                                        Rs2.Fields(M).Value = Rs6.Fields(M).Value
                                    Next M
                                    Rs2.Update()
                                Else
                                    ' An existing target row gets the same null clean-up as the
                                    ' source row before it is overwritten.
                                    For N As Integer = 0 To Rs2.Fields.Count - 1
                                        If IsDBNull(Rs2.Fields(N).Value) = True Then
                                            If Rs2.Fields(N).Type = 202 Then
                                                Rs2.Fields(N).Value = ""
                                            Else
                                                Rs2.Fields(N).Value = 0
                                            End If
                                            Rs2.Update()
                                        End If
                                    Next N

                                    ' Every field, including the key fields, is then overwritten
                                    ' from the temporary row. The temporary keys are PINO and
                                    ' PKTRN, so the row keeps the same key and one Update saves
                                    ' it.
                                    For O As Integer = 0 To Rs2.Fields.Count - 1
                                        Rs2.Fields(O).Value = Rs6.Fields(O).Value
                                    Next O
                                    Rs2.Update()
                                End If
                            End If
                        End With

                        ' Rs7 is still the CMBRCRD table opened at the start. A header row for the
                        ' target is added only when the PINOBTH seek on (PINO, PKTRN) finds none;
                        ' an existing header row is left as it is.
                        Rs7.Requery()
                        Rs7.Index = "PINOBTH"
                        Rs7.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs7.EOF Then
                            Rs7.AddNew()
                            ' The new header row starts blank: each type 202 field gets "" and
                            ' every other field gets 0. Then the PI number, batch and DptChoose
                            ' are written into PI01, BTH01 and DPT01.
                            For K As Integer = 0 To Rs7.Fields.Count - 1
                                If Rs7.Fields(K).Type = 202 Then
                                    Rs7.Fields(K).Value = ""
                                Else
                                    Rs7.Fields(K).Value = 0
                                End If
                            Next K
                            Rs7.Fields("PI01").Value = PINO
                            Rs7.Fields("BTH01").Value = PKTRN
                            Rs7.Fields("DPT01").Value = DptChoose
                            Rs7.Update()
                        End If
                        ' The success message is shown before the recordsets are closed and the
                        ' temporary file is deleted.
                        MsgBox("複製好了 !!!!")

                        ' All three recordsets and their connections are closed, and their RsOp
                        ' fields are reset to "N". Conn6 is closed before the Kill below deletes
                        ' the file it had open.
                        With Rs2
                            .Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        End With
                        With Rs6
                            .Close()
                            Conn6.Close()
                            RsOp6 = "N"
                        End With
                        With Rs7
                            .Close()
                            Conn7.Close()
                            RsOp7 = "N"
                        End With

                        If Trim(Dir("C:\TOPEXP\CMBMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\CMBMORE.MDB")
                        End If

                        ' FormReNew follows the completed copy on this branch.
                        Call FormReNew()
                    Else
                        ' On a declined overwrite, the two main recordsets are closed and nothing
                        ' is written. No temporary database was opened on this branch, so there is
                        ' nothing else to close or delete.
                        With Rs2
                            .Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        End With
                        With Rs7
                            .Close()
                            Conn7.Close()
                            RsOp7 = "N"
                        End With
                        Call FormReNew()
                    End If
                Else
                    ' No target row exists, so the copy runs without asking, using the same steps
                    ' as the overwrite branch above. Because II was not set, the later target seek
                    ' finds no row and the AddNew branch is the one taken.
                    If Trim(Dir("C:\TOPEXP\CMBMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\CMBMORE.MDB")
                    End If

                    ' The temporary CMBMORE.MDB is recreated exactly as in the confirmed branch,
                    ' with TODES set only for the duration of the AdoCmbMore call.
                    TODES = "TEMP"
                    Call AdoCmbMore()
                    TODES = ""
                    Mdb6 = "C:\TOPEXP\CMBMORE.MDB;"
                    Conn6 = New ADODB.Connection
                    Rs6 = New ADODB.Recordset
                    With Conn6
                        .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    End With
                    With Rs6
                        .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        .Index = "PINUMBER"
                        SqlString6 = "PIRECORD"
                        .Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    End With
                    RsOp6 = "Y"

                    ' This is the same source clean-up, re-key into the temporary table and
                    ' write-back to the target as in the overwrite branch.
                    With Rs2
                        .Requery()
                        .Index = "PINUMBER"
                        .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not .EOF Then
                            For P As Integer = 0 To Rs2.Fields.Count - 1
                                If IsDBNull(Rs2.Fields(P).Value) = True Then
                                    If Rs2.Fields(P).Type = 202 Then
                                        Rs2.Fields(P).Value = ""
                                    Else
                                        Rs2.Fields(P).Value = 0
                                    End If
                                    Rs2.Update()
                                End If
                            Next P

                            With Rs6
                                .AddNew()
                                For Q As Integer = 0 To Rs6.Fields.Count - 1
                                    Rs6.Fields(Q).Value = Rs2.Fields(Q).Value
                                Next Q
                                Rs6.Fields("PINUMBER").Value = PINO
                                Rs6.Fields("BATCH").Value = PKTRN
                                Rs6.Update()
                            End With

                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF Then
                                Rs2.AddNew()
                                For R As Integer = 0 To Rs2.Fields.Count - 1
                                    Rs2.Fields(R).Value = Rs6.Fields(R).Value
                                Next R
                                Rs2.Update()
                            Else
                                For S As Integer = 0 To Rs2.Fields.Count - 1
                                    If IsDBNull(Rs2.Fields(S).Value) = True Then
                                        If Rs2.Fields(S).Type = 202 Then
                                            Rs2.Fields(S).Value = ""
                                        Else
                                            Rs2.Fields(S).Value = 0
                                        End If
                                        Rs2.Update()
                                    End If
                                Next S

                                For T As Integer = 0 To Rs2.Fields.Count - 1
                                    Rs2.Fields(T).Value = Rs6.Fields(T).Value
                                Next T
                                Rs2.Update()
                            End If
                        End If
                    End With

                    ' As in the overwrite branch, CMBRCRD gets a blank header row for the target
                    ' only if none exists.
                    Rs7.Requery()
                    Rs7.Index = "PINOBTH"
                    Rs7.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs7.EOF Then
                        Rs7.AddNew()
                        For K As Integer = 0 To Rs7.Fields.Count - 1
                            If Rs7.Fields(K).Type = 202 Then
                                Rs7.Fields(K).Value = ""
                            Else
                                Rs7.Fields(K).Value = 0
                            End If
                        Next K
                        Rs7.Fields("PI01").Value = PINO
                        Rs7.Fields("BTH01").Value = PKTRN
                        Rs7.Fields("DPT01").Value = DptChoose
                        Rs7.Update()
                    End If
                    ' The message, the three closes and the deletion of the temporary file follow
                    ' the same order as in the overwrite branch.
                    MsgBox("複製好了 !!!!")

                    With Rs2
                        .Close()
                        Conn2.Close()
                        RsOp2 = "N"
                    End With
                    With Rs6
                        .Close()
                        Conn6.Close()
                        RsOp6 = "N"
                    End With
                    With Rs7
                        .Close()
                        Conn7.Close()
                        RsOp7 = "N"
                    End With

                    ' The temporary CMBMORE.MDB is deleted only after Conn6 has been closed above.
                    If Trim(Dir("C:\TOPEXP\CMBMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\CMBMORE.MDB")
                    End If

                    Call FormReNew()
                End If
            End If
        Else
            ' For any PIQT other than "CMB", AdoPiMore is called and PIMORE.MDB is opened from
            ' OperDir rather than PkDir. Rs2 refers to that PIRECORD table on this path.
            Call AdoPiMore()
            Mdb2 = OperDir & "PIMORE.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            With Conn2
                .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            End With
            With Rs2
                .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                .Index = "PINUMBER"
                .Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp2 = "Y"

            ' Both seeks use the PINUMBER index. HH marks the source key and II marks the target
            ' key in PIMORE.
            With Rs2
                .Requery()
                .Index = "PINUMBER"
                .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then HH = "OLDPIMHAVE"
            End With
            With Rs2
                .Requery()
                .Index = "PINUMBER"
                .Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then II = "NEWPIMHAVE"
            End With

            ' PkMoreFile is called before PKMORE.MDB in PkDir is opened as Rs3. GG and FF below
            ' play the same roles for this table that HH and II play for PIMORE.
            Call PkMoreFile()
            Mdb3 = PkDir & "PKMORE.MDB;"
            SqlString3 = "PIRECORD"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            With Conn3
                .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            End With
            With Rs3
                .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                .Index = "PINUMBER"
                ' The table name passed is SqlString2, which was set to PIRECORD at the start of
                ' this path; this is the same value as SqlString3.
                .Open(SqlString2, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp3 = "Y"

            With Rs3
                .Requery()
                .Index = "PINUMBER"
                .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then GG = "OLDPKMHAVE"
            End With
            With Rs3
                .Requery()
                .Index = "PINUMBER"
                .Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not .EOF Then FF = "NEWPKMHAVE"
            End With

            ' The copy needs the source key in both tables. A row missing from either PIMORE or
            ' PKMORE stops it, and both main recordsets are closed before FormReNew.
            If HH <> "OLDPIMHAVE" Or GG <> "OLDPKMHAVE" Then
                MsgBox("系統中沒有 " & OPINO & " 第 " & OPKTRN & " 的裝船文件記錄 !! 無法 COPY ")

                With Rs2
                    .Close()
                    Conn2.Close()
                    RsOp2 = "N"
                End With
                With Rs3
                    .Close()
                    Conn3.Close()
                    RsOp3 = "N"
                End With

                Call FormReNew()
            Else
                ' A target row in either table is enough to prompt for confirmation. A Yes then
                ' overwrites or adds the target row in both tables.
                If II = "NEWPIMHAVE" Or FF = "NEWPKMHAVE" Then
                    HH1 = MsgBox("系統中已經有 " & PINO & " 的附註條件了 ! 要蓋寫請點 YES ! ", MsgBoxStyle.YesNo)
                    If HH1 = MsgBoxResult.Yes Then
                        ' PIMORE is copied first, through a temporary C:\TOPEXP\PIMORE.MDB. The
                        ' steps match the CMB path: remove the old temporary file, call AdoPiMore
                        ' with TODES set, then open the result as Rs6.
                        If Trim(Dir("C:\TOPEXP\PIMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\PIMORE.MDB")
                        End If

                        TODES = "TEMP"
                        Call AdoPiMore()
                        TODES = ""
                        Mdb6 = "C:\TOPEXP\PIMORE.MDB;"
                        Conn6 = New ADODB.Connection
                        Rs6 = New ADODB.Recordset
                        With Conn6
                            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        End With
                        With Rs6
                            .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            .Index = "PINUMBER"
                            SqlString6 = "PIRECORD"
                            .Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        End With
                        RsOp6 = "Y"

                        ' Source clean-up, re-key into Rs6 and write-back to the target in PIMORE
                        ' follow the CMB path step for step, including the positional field copy.
                        With Rs2
                            .Requery()
                            .Index = "PINUMBER"
                            .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not .EOF Then
                                For I As Integer = 0 To Rs2.Fields.Count - 1
                                    If IsDBNull(Rs2.Fields(I).Value) = True Then
                                        If Rs2.Fields(I).Type = 202 Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                        Rs2.Update()
                                    End If
                                Next I

                                With Rs6
                                    .AddNew()
                                    For J As Integer = 0 To Rs6.Fields.Count - 1
                                        Rs6.Fields(J).Value = Rs2.Fields(J).Value
                                    Next J
                                    Rs6.Fields("PINUMBER").Value = PINO
                                    Rs6.Fields("BATCH").Value = PKTRN
                                    Rs6.Update()
                                End With

                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                                If Rs2.EOF Then
                                    Rs2.AddNew()
                                    For M As Integer = 0 To Rs2.Fields.Count - 1
                                        Rs2.Fields(M).Value = Rs6.Fields(M).Value
                                    Next M
                                    Rs2.Update()
                                Else
                                    For N As Integer = 0 To Rs2.Fields.Count - 1
                                        If IsDBNull(Rs2.Fields(N).Value) = True Then
                                            If Rs2.Fields(N).Type = 202 Then
                                                Rs2.Fields(N).Value = ""
                                            Else
                                                Rs2.Fields(N).Value = 0
                                            End If
                                            Rs2.Update()
                                        End If
                                    Next N

                                    For O As Integer = 0 To Rs2.Fields.Count - 1
                                        Rs2.Fields(O).Value = Rs6.Fields(O).Value
                                    Next O
                                    Rs2.Update()
                                End If
                            End If
                        End With

                        ' PKMORE is then copied the same way, through a temporary
                        ' C:\TOPEXP\PKMORE.MDB. Here the field set around the call is TODBS rather
                        ' than TODES. Rs7 is reused for the temporary PKMORE table, so on this
                        ' path it never refers to CMBRCRD.
                        If Trim(Dir("C:\TOPEXP\PKMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\PKMORE.MDB")
                        End If

                        TODBS = "TEMP"
                        Call PkMoreFile()
                        TODBS = ""
                        Mdb7 = "C:\TOPEXP\PKMORE.MDB;"
                        Conn7 = New ADODB.Connection
                        Rs7 = New ADODB.Recordset
                        With Conn7
                            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        End With
                        With Rs7
                            .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            .Index = "PINUMBER"
                            SqlString7 = "PIRECORD"
                            .Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        End With
                        RsOp7 = "Y"

                        ' Each table makes its own choice through its own EOF test. For example,
                        ' with FF set but II empty, the PIMORE step adds a new target row while
                        ' this PKMORE step overwrites the existing one.
                        With Rs3
                            .Requery()
                            .Index = "PINUMBER"
                            .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not .EOF Then
                                For P As Integer = 0 To Rs3.Fields.Count - 1
                                    If IsDBNull(Rs3.Fields(P).Value) = True Then
                                        If Rs3.Fields(P).Type = 202 Then
                                            Rs3.Fields(P).Value = ""
                                        Else
                                            Rs3.Fields(P).Value = 0
                                        End If
                                        Rs3.Update()
                                    End If
                                Next P

                                ' Fields are again paired by position, so the temporary PKMORE
                                ' table must list the same fields in the same order as the main
                                ' PKMORE table.
                                With Rs7
                                    .AddNew()
                                    For Q As Integer = 0 To Rs7.Fields.Count - 1
                                        Rs7.Fields(Q).Value = Rs3.Fields(Q).Value
                                    Next Q
                                    Rs7.Fields("PINUMBER").Value = PINO
                                    Rs7.Fields("BATCH").Value = PKTRN
                                    Rs7.Update()
                                End With

                                ' The target seek in the main PKMORE table decides between AddNew
                                ' and overwrite, and the temporary Rs7 row is the source for both.
                                Rs3.Requery()
                                Rs3.Index = "PINUMBER"
                                Rs3.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                                If Rs3.EOF Then
                                    Rs3.AddNew()
                                    For R As Integer = 0 To Rs3.Fields.Count - 1
                                        Rs3.Fields(R).Value = Rs7.Fields(R).Value
                                    Next R
                                    Rs3.Update()
                                Else
                                    For S As Integer = 0 To Rs3.Fields.Count - 1
                                        If IsDBNull(Rs3.Fields(S).Value) = True Then
                                            If Rs3.Fields(S).Type = 202 Then
                                                Rs3.Fields(S).Value = ""
                                            Else
                                                Rs3.Fields(S).Value = 0
                                            End If
                                            Rs3.Update()
                                        End If
                                    Next S

                                    For T As Integer = 0 To Rs3.Fields.Count - 1
                                        Rs3.Fields(T).Value = Rs7.Fields(T).Value
                                    Next T
                                    Rs3.Update()
                                End If
                            End If
                        End With
                        ' Unlike the CMB path, no header row is created here; only the two
                        ' PIRECORD tables are written.
                        MsgBox("複製好了 !!!!")

                        ' Four recordsets are open at this point and all four are closed, so both
                        ' temporary files can be deleted afterwards.
                        With Rs2
                            .Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        End With
                        With Rs3
                            .Close()
                            Conn3.Close()
                            RsOp3 = "N"
                        End With
                        With Rs6
                            .Close()
                            Conn6.Close()
                            RsOp6 = "N"
                        End With
                        With Rs7
                            .Close()
                            Conn7.Close()
                            RsOp7 = "N"
                        End With

                        If Trim(Dir("C:\TOPEXP\PKMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\PKMORE.MDB")
                        End If
                        If Trim(Dir("C:\TOPEXP\PIMORE.MDB", FileAttribute.Normal)) <> "" Then
                            Kill("C:\TOPEXP\PIMORE.MDB")
                        End If

                        Call FormReNew()
                    Else
                        ' On a declined overwrite, the two main recordsets are closed and nothing
                        ' is written. Instead of FormReNew, the form closes and EXPALL is shown.
                        With Rs2
                            .Close()
                            Conn2.Close()
                            RsOp2 = "N"
                        End With
                        With Rs3
                            .Close()
                            Conn3.Close()
                            RsOp3 = "N"
                        End With
                        Me.Close()
                        EXPALL.Show()
                    End If
                Else
                    ' No target row exists in either table, so both copies run without a prompt,
                    ' using the same steps as the confirmed branch above.
                    If Trim(Dir("C:\TOPEXP\PIMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\PIMORE.MDB")
                    End If

                    TODES = "TEMP"
                    Call AdoPiMore()
                    TODES = ""
                    Mdb6 = "C:\TOPEXP\PIMORE.MDB;"
                    Conn6 = New ADODB.Connection
                    Rs6 = New ADODB.Recordset
                    With Conn6
                        .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    End With
                    With Rs6
                        .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        .Index = "PINUMBER"
                        SqlString6 = "PIRECORD"
                        .Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    End With
                    RsOp6 = "Y"

                    ' II is empty here, so after the source row is re-keyed into Rs6, the target
                    ' seek in PIMORE finds nothing and a new row is added.
                    With Rs2
                        .Requery()
                        .Index = "PINUMBER"
                        .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not .EOF Then
                            For P As Integer = 0 To Rs2.Fields.Count - 1
                                If IsDBNull(Rs2.Fields(P).Value) = True Then
                                    If Rs2.Fields(P).Type = 202 Then
                                        Rs2.Fields(P).Value = ""
                                    Else
                                        Rs2.Fields(P).Value = 0
                                    End If
                                    Rs2.Update()
                                End If
                            Next P

                            With Rs6
                                .AddNew()
                                For Q As Integer = 0 To Rs6.Fields.Count - 1
                                    Rs6.Fields(Q).Value = Rs2.Fields(Q).Value
                                Next Q
                                Rs6.Fields("PINUMBER").Value = PINO
                                Rs6.Fields("BATCH").Value = PKTRN
                                Rs6.Update()
                            End With

                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF Then
                                Rs2.AddNew()
                                For R As Integer = 0 To Rs2.Fields.Count - 1
                                    Rs2.Fields(R).Value = Rs6.Fields(R).Value
                                Next R
                                Rs2.Update()
                            Else
                                For S As Integer = 0 To Rs2.Fields.Count - 1
                                    If IsDBNull(Rs2.Fields(S).Value) = True Then
                                        If Rs2.Fields(S).Type = 202 Then
                                            Rs2.Fields(S).Value = ""
                                        Else
                                            Rs2.Fields(S).Value = 0
                                        End If
                                        Rs2.Update()
                                    End If
                                Next S

                                For T As Integer = 0 To Rs2.Fields.Count - 1
                                    Rs2.Fields(T).Value = Rs6.Fields(T).Value
                                Next T
                                Rs2.Update()
                            End If
                        End If
                    End With

                    ' The PKMORE step runs through the temporary PKMORE.MDB and Rs7, as in the
                    ' confirmed branch, with TODBS set only during the PkMoreFile call.
                    If Trim(Dir("C:\TOPEXP\PKMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\PKMORE.MDB")
                    End If

                    TODBS = "TEMP"
                    Call PkMoreFile()
                    TODBS = ""
                    Mdb7 = "C:\TOPEXP\PKMORE.MDB;"
                    Conn7 = New ADODB.Connection
                    Rs7 = New ADODB.Recordset
                    With Conn7
                        .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    End With
                    With Rs7
                        .CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        .Index = "PINUMBER"
                        SqlString7 = "PIRECORD"
                        .Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    End With
                    RsOp7 = "Y"

                    ' FF is empty here, so the target seek in Rs3 finds nothing and the AddNew
                    ' branch is taken.
                    With Rs3
                        .Requery()
                        .Index = "PINUMBER"
                        .Seek(New Object() {OPINO, OPKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not .EOF Then
                            For P As Integer = 0 To Rs3.Fields.Count - 1
                                If IsDBNull(Rs3.Fields(P).Value) = True Then
                                    If Rs3.Fields(P).Type = 202 Then
                                        Rs3.Fields(P).Value = ""
                                    Else
                                        Rs3.Fields(P).Value = 0
                                    End If
                                    Rs3.Update()
                                End If
                            Next P

                            With Rs7
                                .AddNew()
                                For Q As Integer = 0 To Rs7.Fields.Count - 1
                                    Rs7.Fields(Q).Value = Rs3.Fields(Q).Value
                                Next Q
                                Rs7.Fields("PINUMBER").Value = PINO
                                Rs7.Fields("BATCH").Value = PKTRN
                                Rs7.Update()
                            End With

                            Rs3.Requery()
                            Rs3.Index = "PINUMBER"
                            Rs3.Seek(New Object() {PINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs3.EOF Then
                                Rs3.AddNew()
                                For R As Integer = 0 To Rs3.Fields.Count - 1
                                    Rs3.Fields(R).Value = Rs7.Fields(R).Value
                                Next R
                                Rs3.Update()
                            Else
                                For S As Integer = 0 To Rs3.Fields.Count - 1
                                    If IsDBNull(Rs3.Fields(S).Value) = True Then
                                        If Rs3.Fields(S).Type = 202 Then
                                            Rs3.Fields(S).Value = ""
                                        Else
                                            Rs3.Fields(S).Value = 0
                                        End If
                                        Rs3.Update()
                                    End If
                                Next S

                                For T As Integer = 0 To Rs3.Fields.Count - 1
                                    Rs3.Fields(T).Value = Rs7.Fields(T).Value
                                Next T
                                Rs3.Update()
                            End If
                        End If
                    End With
                    ' The close and clean-up order matches the confirmed branch: the message, four
                    ' closes, then deletion of both temporary files.
                    MsgBox("複製好了 !!!!")

                    With Rs2
                        .Close()
                        Conn2.Close()
                        RsOp2 = "N"
                    End With
                    With Rs3
                        .Close()
                        Conn3.Close()
                        RsOp3 = "N"
                    End With
                    With Rs6
                        .Close()
                        Conn6.Close()
                        RsOp6 = "N"
                    End With
                    With Rs7
                        .Close()
                        Conn7.Close()
                        RsOp7 = "N"
                    End With

                    If Trim(Dir("C:\TOPEXP\PKMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\PKMORE.MDB")
                    End If
                    If Trim(Dir("C:\TOPEXP\PIMORE.MDB", FileAttribute.Normal)) <> "" Then
                        Kill("C:\TOPEXP\PIMORE.MDB")
                    End If

                    ' FormReNew ends this branch, as it ends the other completed copies.
                    Call FormReNew()
                End If
            End If
        End If
    End Sub
End Class
