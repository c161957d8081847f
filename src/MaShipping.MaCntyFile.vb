' Fills the TABLE1 table of a per-item Access database with rows from a table of the same name as
' the item, held in a group database under OperDir. All opens go through Jet OLEDB with the shared
' PSWD password. MaCntyFile first makes sure the target database under MaCntyDir has a TABLE1: it
' creates the file, columns and indexes, or renames an existing table. It also sets the
' ExpTableStru paths, then calls MaCn2ToCn2 to copy the rows. MaCs2ToCs2 does the same copy for
' the MCSTM database under MaCstmDir. Both copy routines keep their connections and recordsets in
' shared ExpTableStru fields, copy only into an empty TABLE1 and match fields by position. They
' close everything before raising a copy error they kept.
Imports ADODB
Imports ADOX
Partial Module MaShipping



    '==============程式mdl004==============
    '===================轉出資料COMM1資料檔
    Public Sub MaCs2ToCs2()
        ' Holds the first copy failure so it can be raised only after the connections and
        ' recordsets below are closed; stays 0 when the copy succeeds or is skipped.
        Dim CopyErrNum As Integer = 0
        Dim CopyErrDesc As String = ""
        ' The connection and recordset live in shared ExpTableStru fields, so this sub must not
        ' run at the same time as another that uses them; each is set to Nothing before the sub
        ' ends.
        ExpTableStru.ConnChang = CreateObject("ADODB.Connection")
        ExpTableStru.RsChang = CreateObject("ADODB.Recordset")
        ' The trailing semicolon is part of the path so that, once appended to the connection
        ' string, it ends the Data Source key before the password key; e.g. MCSTM A1 gives
        ' "...A1.MDB;Jet OLEDB:Database Password=...".
        ExpTableStru.MdbChang = MaCstmDir & ExpTableStru.MCSTM & ".MDB;"
        ExpTableStru.ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbChang & "Jet OLEDB:Database Password=" & PSWD & ";")
        ExpTableStru.RsChang.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ExpTableStru.SqlChang = "TABLE1"
        ' A server-side keyset cursor reports a real RecordCount, which the empty check below
        ' depends on; table-direct opens TABLE1 by name with no SQL.
        ExpTableStru.RsChang.Open(ExpTableStru.SqlChang, ExpTableStru.ConnChang, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Rows are copied only into an empty TABLE1, so running again after a successful copy adds
        ' nothing and does not duplicate rows.
        If ExpTableStru.RsChang.RecordCount = 0 Then
            ' The copy is also skipped when the file named by DbsName is absent; DbsName is not
            ' set in this sub and must be filled in before it runs, while the rows themselves are
            ' read from FCSGROUP.MDB under OperDir.
            If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then
                ExpTableStru.ConnOld = CreateObject("ADODB.Connection")
                ExpTableStru.RsOld = CreateObject("ADODB.Recordset") 'Open TO OLD DBF
                ExpTableStru.MdbOld = OperDir & "FCSGROUP.MDB;"
                ExpTableStru.ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbOld & "Jet OLEDB:Database Password=" & PSWD & ";")
                ExpTableStru.RsOld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' The source table is the one whose name equals the MCSTM value, the same value
                ' that names the target file.
                ExpTableStru.SqlOld = ExpTableStru.MCSTM
                ' From here to the end of the sub, errors are skipped. A failure in the open or the
                ' copy loop is kept and raised at the end, after the Close calls.
                On Error Resume Next
                ExpTableStru.RsOld.Open(ExpTableStru.SqlOld, ExpTableStru.ConnOld, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Only this one error code ends the sub early. Any other open failure is kept and
                ' skips the copy.
                If Err.Number = -2147217865 Then
                    ' RsOld is only released, not closed, because its Open is what failed.
                    ExpTableStru.RsOld = Nothing
                    ExpTableStru.ConnOld.Close()
                    ExpTableStru.ConnOld = Nothing
                    ExpTableStru.RsChang.Close()
                    ExpTableStru.RsChang = Nothing
                    ExpTableStru.ConnChang.Close()
                    ExpTableStru.ConnChang = Nothing
                    Exit Sub
                End If
                ' Err still holds the result of the Open here; 0 means the source opened and the
                ' copy may run.
                CopyErrNum = Err.Number
                CopyErrDesc = Err.Description
                ' An empty source leaves TABLE1 empty and raises nothing.
                If CopyErrNum = 0 AndAlso ExpTableStru.RsOld.RecordCount > 0 Then
                    ExpTableStru.RsOld.MoveFirst()
                    Do While Not ExpTableStru.RsOld.EOF
                        'transfer data into data file
                        ExpTableStru.RsChang.AddNew()
                        ' Fields are matched by position, not name: the source must list its
                        ' fields in TABLE1's order, and a source with more fields than TABLE1
                        ' makes Fields(i) fail, which ends the copy below.
                        For i = 0 To ExpTableStru.RsOld.Fields.Count - 1
                            ExpTableStru.RsChang.Fields(i).Value = ExpTableStru.RsOld.Fields(i).Value
                        Next
                        ' Update runs only when every field assignment succeeded, so a row with a
                        ' bad value is never saved partly filled.
                        If Err.Number = 0 Then ExpTableStru.RsChang.Update()
                        ' On the first failing row the pending new row is cancelled and the loop
                        ' stops; rows updated before it stay in TABLE1, so a later run sees a
                        ' non-zero count and skips the copy.
                        If Err.Number <> 0 Then
                            CopyErrNum = Err.Number
                            CopyErrDesc = Err.Description
                            ExpTableStru.RsChang.CancelUpdate()
                            Exit Do
                        End If
                        'Next data record
                        ExpTableStru.RsOld.MoveNext()
                    Loop
                End If
                ' These closes still run after a copy failure because errors are being skipped, so
                ' the source is released before the kept error is raised.
                ExpTableStru.RsOld.Close()
                ExpTableStru.RsOld = Nothing
                ExpTableStru.ConnOld.Close()
                ExpTableStru.ConnOld = Nothing
            End If
        End If
        ' Runs on every path that reaches the end, including when no copy was done.
        ExpTableStru.RsChang.Close()
        ExpTableStru.RsChang = Nothing
        ExpTableStru.ConnChang.Close()
        ExpTableStru.ConnChang = Nothing
        ' Turning the skip handler off before Err.Raise lets the kept error reach the caller
        ' instead of being skipped here.
        If CopyErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(CopyErrNum, , CopyErrDesc)
        End If
    End Sub
    '===================轉出資料----CNTY資料檔
    Public Sub MaCntyFile()
        ' DbsName is the file MaCn2ToCn2 checks for before copying; DbsNameA is the target
        ' database for this MCNTY value, e.g. MCNTY B7 gives MaCntyDir & "B7.MDB".
        ExpTableStru.DbsName = MaShipDir & "FCNGROUP.MDB"
        ExpTableStru.DbsNameA = MaCntyDir & ExpTableStru.MCNTY & ".MDB"
        ExpTableStru.TblName = ExpTableStru.MCNTY
        ExpTableStru.TblNameA = "TABLE1"
        ' An existing file is reused as it is; only a missing one is created, and HaveMdb records
        ' which case applies for the branch below.
        If Trim(Dir(ExpTableStru.DbsNameA, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Creating through a connection string that has the password key gives the new
            ' database that password, which each later open here supplies.
            Cat.Create(strConn)
            Cat = Nothing
            ExpTableStru.HaveMdb = "N"
        Else
            ExpTableStru.HaveMdb = "Y"
        End If
        If ExpTableStru.HaveMdb = "N" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";"
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            ' From here to the end of this sub errors are skipped, so a failing column or index
            ' append does not stop the table from being appended; only the code checked after
            ' Tables.Append ends the sub early.
            On Error Resume Next
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat
                .Name = ExpTableStru.TblNameA
                ' Column order fixes TABLE1's field positions, and the position-based copy in
                ' MaCn2ToCn2 needs it to match the source table's field order.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("PIQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("TPQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("TSQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("STDUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("SRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("SQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("SCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("SUDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("HRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("HUDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("LRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("LQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("LCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("LUDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("PUDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("ORAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("OQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("OCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("OUDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("STDFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("SCOST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("SFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("SQNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("SPACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("SNW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("SGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("SCDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("HFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("HCOST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("HFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("HQNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("HPACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("HNW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HCDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("LFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("LCOST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("LFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("LQNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("LPACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("LNW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("LGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("LCDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("PFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("PCOST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PQNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PPACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("PNW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PCDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("OFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("OCOST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("OFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("OQNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("OPACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("ONW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("OGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("OCDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
                .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("CMISON", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)
                ' Each column is made nullable so copied rows with empty source fields can be
                ' saved.
                For i = 0 To tbl.Columns.Count - 1
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                ' Each index takes the same name as the one column it covers.
                .Indexes.Append("NBR", "NBR")
                .Indexes.Append("OURNBR", "OURNBR")
                .Indexes.Append("PINBR", "PINBR")
            End With
            ' Appending writes the table into the database file; until then the columns and
            ' indexes exist only in memory.
            Cat.Tables.Append(tbl)
            ' This error code ends the sub without the copy; any other append error is skipped and
            ' the copy still runs.
            If Err.Number = -2147217857 Then
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                Exit Sub
            End If
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' The skip handler set above is still active, so an error raised by MaCn2ToCn2 in this
            ' branch is skipped rather than passed to the caller.
            MaCn2ToCn2()
        Else
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";"
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            ' Only the table at the last position of the catalog's Tables collection is checked;
            ' if it is named after MCNTY it is renamed to TABLE1 so the copy can open it,
            ' otherwise the file is left unchanged.
            AA = Cat.Tables(Cat.Tables.Count - 1).Name
            If Trim(AA) = Trim(ExpTableStru.MCNTY) Then
                Cat.Tables(Cat.Tables.Count - 1).Name = "TABLE1"
            End If
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' No error handler is active on this path, so an error from MaCn2ToCn2 reaches the
            ' caller.
            MaCn2ToCn2()
        End If
    End Sub
    '===================轉出資料----CNTY資料檔


    '===================轉出資料CNTY資料檔
    Public Sub MaCn2ToCn2()
        ' Same copy as MaCs2ToCs2, but into the MCNTY database under MaCntyDir from the table
        ' named after MCNTY in FCNGROUP.MDB under OperDir.
        Dim CopyErrNum As Integer = 0
        Dim CopyErrDesc As String = ""
        ExpTableStru.ConnChang = CreateObject("ADODB.Connection")
        ExpTableStru.RsChang = CreateObject("ADODB.Recordset")
        ExpTableStru.MdbChang = MaCntyDir & ExpTableStru.MCNTY & ".MDB;"
        ExpTableStru.ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbChang & "Jet OLEDB:Database Password=" & PSWD & ";")
        ExpTableStru.RsChang.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ExpTableStru.SqlChang = "TABLE1"
        ExpTableStru.RsChang.Open(ExpTableStru.SqlChang, ExpTableStru.ConnChang, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' When MaCntyFile has reused an existing file, any rows already in its TABLE1 mean nothing
        ' is copied.
        If ExpTableStru.RsChang.RecordCount = 0 Then
            ' The existence check uses DbsName, which MaCntyFile sets to FCNGROUP.MDB under
            ' MaShipDir, while the rows below are read from FCNGROUP.MDB under OperDir.
            If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then
                ExpTableStru.ConnOld = CreateObject("ADODB.Connection")
                ExpTableStru.RsOld = CreateObject("ADODB.Recordset") 'Open TO OLD DBF
                ExpTableStru.MdbOld = OperDir & "FCNGROUP.MDB;"
                ExpTableStru.ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbOld & "Jet OLEDB:Database Password=" & PSWD & ";")
                ExpTableStru.RsOld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ExpTableStru.SqlOld = ExpTableStru.MCNTY
                ' Errors are skipped from here on. A failure in the open or the row copy is kept
                ' and raised at the end, after the Close calls.
                On Error Resume Next
                ExpTableStru.RsOld.Open(ExpTableStru.SqlOld, ExpTableStru.ConnOld, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Only this error code leaves early. Other open failures are kept and skip the
                ' copy.
                If Err.Number = -2147217865 Then
                    ' RsOld failed to open, so it is released without Close.
                    ExpTableStru.RsOld = Nothing
                    ExpTableStru.ConnOld.Close()
                    ExpTableStru.ConnOld = Nothing
                    ExpTableStru.RsChang.Close()
                    ExpTableStru.RsChang = Nothing
                    ExpTableStru.ConnChang.Close()
                    ExpTableStru.ConnChang = Nothing
                    Exit Sub
                End If
                ' A non-zero value here skips the copy and is raised after the closes.
                CopyErrNum = Err.Number
                CopyErrDesc = Err.Description
                If CopyErrNum = 0 AndAlso ExpTableStru.RsOld.RecordCount > 0 Then
                    ExpTableStru.RsOld.MoveFirst()
                    Do While Not ExpTableStru.RsOld.EOF
                        'transfer data into data file
                        ExpTableStru.RsChang.AddNew()
                        ' TABLE1's column order, as built in MaCntyFile, must match the source
                        ' field order; extra source fields make Fields(i) fail and end the copy.
                        For i = 0 To ExpTableStru.RsOld.Fields.Count - 1
                            ExpTableStru.RsChang.Fields(i).Value = ExpTableStru.RsOld.Fields(i).Value
                        Next
                        ' Update is skipped when any field assignment failed, so a half-filled row
                        ' is not saved.
                        If Err.Number = 0 Then ExpTableStru.RsChang.Update()
                        ' The first failing row is cancelled and stops the loop; earlier rows stay
                        ' saved, which makes TABLE1 non-empty so a rerun will not retry the copy.
                        If Err.Number <> 0 Then
                            CopyErrNum = Err.Number
                            CopyErrDesc = Err.Description
                            ExpTableStru.RsChang.CancelUpdate()
                            Exit Do
                        End If
                        'Next data record
                        ExpTableStru.RsOld.MoveNext()
                    Loop
                End If
                ' Still runs after a copy failure because errors are being skipped, so the source
                ' is closed before the kept error is raised.
                ExpTableStru.RsOld.Close()
                ExpTableStru.RsOld = Nothing
                ExpTableStru.ConnOld.Close()
                ExpTableStru.ConnOld = Nothing
            End If
        End If
        ' Reached on every path except the early exit above, so the target is closed before any
        ' kept error is raised.
        ExpTableStru.RsChang.Close()
        ExpTableStru.RsChang = Nothing
        ExpTableStru.ConnChang.Close()
        ExpTableStru.ConnChang = Nothing
        ' With the handler turned off, Err.Raise passes the kept number and description on to the
        ' caller.
        If CopyErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(CopyErrNum, , CopyErrDesc)
        End If
    End Sub
    '===================轉出資料CNTY資料檔


End Module
