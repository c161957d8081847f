' Creates two password-protected Jet database files when they are missing, defines a table in each
' through ADOX, and seeds the second file from an older one. MaAllFile builds ALLGROUP.MDB with
' the AUTODATA table. MaFaList builds FCTYLIST.MDB with the FCTYLIST table and, unless the append
' reports that the table already exists, hands over to MaFaAdd2ToFaAdd2 to copy rows in from
' MFAGROUP.MDB. The routines share module-level variables such as DbsName, TblName, Cat, CatConn,
' tbl and i. MaFaAdd2ToFaAdd2 reads DbsName, so MaFaList must set it before the call.
Imports ADOX
Imports ADODB
Partial Module MaShipping
    Public Sub MaAllFile()
        DbsName = MaAllDtaDir + "ALLGROUP.MDB"
        TblName = "AUTODATA"
        ' Dir returns an empty string when no file matches, so a new empty database is created
        ' only on the first run. The password in the connection string becomes the file's
        ' password, and later opens must supply it.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";"
        Cat = New Catalog()
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        ' The catalog works through this open password connection, so the table and indexes
        ' defined below land in the file named by DbsName.
        Cat.ActiveConnection = CatConn
        ' From here to the end of the routine, any failing statement is skipped without being
        ' raised, and Err keeps the last error code. The code relies on this to tell a duplicate
        ' table apart from a fresh one after the append.
        On Error Resume Next
        tbl = New Table()
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("PIQ", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("TPQ", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("TSQ", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("COST1", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQNTY", ADOX.DataTypeEnum.adSingle, 5)
            .Columns.Append("APACK", ADOX.DataTypeEnum.adSingle, 6)
            .Columns.Append("ANW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("AGW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("COST2", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BQNTY", ADOX.DataTypeEnum.adSingle, 5)
            .Columns.Append("BPACK", ADOX.DataTypeEnum.adSingle, 6)
            .Columns.Append("BNW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("BGW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("COST3", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CQNTY", ADOX.DataTypeEnum.adSingle, 5)
            .Columns.Append("CPACK", ADOX.DataTypeEnum.adSingle, 6)
            .Columns.Append("CNW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("CGW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("COST4", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DQNTY", ADOX.DataTypeEnum.adSingle, 5)
            .Columns.Append("DPACK", ADOX.DataTypeEnum.adSingle, 6)
            .Columns.Append("DNW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("DGW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("COST5", ADOX.DataTypeEnum.adSingle, 10)
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("EQNTY", ADOX.DataTypeEnum.adSingle, 5)
            .Columns.Append("EPACK", ADOX.DataTypeEnum.adSingle, 6)
            .Columns.Append("ENW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("EGW", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adSingle, 8)
            .Columns.Append("RMK1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RMK2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Runs over every column appended above, from position 0 to Count - 1, and marks each
            ' one fixed-length. The loop counter i is a shared module-level variable.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColFixed
            Next i
            ' Each index covers one column and takes that column's name. No uniqueness is
            ' requested, so duplicate NBR or OURNBR values are allowed.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
        End With
        ' When AUTODATA already exists in the file, this append fails with code -2147217857.
        ' Because errors are being resumed, execution carries on to the check below instead of
        ' stopping.
        Cat.Tables.Append(tbl)
        ' In the existing-table case, the two indexes are added only when the stored table has
        ' none. This brings an older file without indexes up to date and avoids appending an index
        ' that is already there. Both branches release the connection and catalog the same way.
        If Err.Number = -2147217857 Then
            DD = Cat.Tables("AUTODATA").Indexes.Count
            If DD = 0 Then
                Cat.Tables("AUTODATA").Indexes.Append("NBR", "NBR")
                Cat.Tables("AUTODATA").Indexes.Append("OURNBR", "OURNBR")
            End If
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
    Public Sub MaFaList()
        ' DbsName holds the older MFAGROUP.MDB path and is read later by MaFaAdd2ToFaAdd2 to
        ' decide whether there is anything to copy. DbsNameA is the FCTYLIST.MDB file being built
        ' here.
        DbsName = MaShipDir + "MFAGROUP.MDB"
        DbsNameA = MaFctyDir + "FCTYLIST.MDB"
        TblName = "FCTYLIST"
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsNameA + ";Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsNameA + ";"
        Cat = New Catalog()
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + DbsNameA + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        ' As in MaAllFile, errors are resumed for the rest of the routine, so the result of the
        ' table append is judged only through Err.Number.
        On Error Resume Next
        tbl = New Table()
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("REGISNBR", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("PROD", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBTEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBTEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBEMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBEMAIL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBOPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO5", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Marks all the FCTYLIST columns fixed-length in the same way as the AUTODATA loop.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColFixed
            Next i
            ' Five separate single-column indexes are created, one each on CODE, SNME, NAME, ADD1
            ' and TEL1.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
            .Indexes.Append("TEL1", "TEL1")
        End With
        Cat.Tables.Append(tbl)
        ' A table that already exists is released without copying. Only the other branch seeds it,
        ' so an existing FCTYLIST is never refilled from this routine.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' The copy is started only after this connection and catalog have been closed. The
            ' copy routine opens its own connection to the same file.
            MaFaAdd2ToFaAdd2()
        End If
    End Sub
    Public Sub MaFaAdd2ToFaAdd2()
        ' The connection and recordset objects are created late-bound by ProgID rather than with
        ' New.
        ConnChang = CreateObject("ADODB.Connection")
        RsChang = CreateObject("ADODB.Recordset")
        ' The trailing semicolon ends the Data Source value, so the password key can be
        ' concatenated straight after it. The result reads like MaFctyDir + "FCTYLIST.MDB;Jet
        ' OLEDB:Database Password=...".
        MdbChang = MaFctyDir + "FCTYLIST.MDB;"
        ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + MdbChang + "Jet OLEDB:Database Password=" + PSWD + ";")

        ' A value of 2 is adUseServer, so the cursor is kept by the Jet provider rather than the
        ' client.
        RsChang.CursorLocation = 2
        SqlChang = "FCTYLIST"
        ' Option 512 is adCmdTableDirect, which opens the named table itself rather than running a
        ' query. The dynamic, optimistic cursor allows AddNew and Update calls below.
        RsChang.Open(SqlChang, ConnChang, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, 512)
        ' Rows are copied only into an empty FCTYLIST. A repeated call finds existing rows and
        ' skips the copy, so records are not duplicated.
        If RsChang.RecordCount = 0 Then
            ' DbsName was set by MaFaList to MFAGROUP.MDB. If that file is absent, the new table
            ' simply stays empty.
            If Trim(Dir(DbsName)) <> "" Then
                ConnOld = CreateObject("ADODB.Connection")
                RsOld = CreateObject("ADODB.Recordset")
                MdbOld = MaShipDir + "MFAGROUP.MDB;"
                ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + MdbOld + "Jet OLEDB:Database Password=" + PSWD + ";")
                RsOld.CursorLocation = 2
                SqlOld = "FCTYLIST"
                On Error Resume Next
                RsOld.Open(SqlOld, ConnOld, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, 512)
                ' On an error here the copy is dropped, the open files are closed and the routine returns.
                If Err.Number <> 0 Then
                    RsOld = Nothing
                    ConnOld.Close()
                    ConnOld = Nothing
                    RsChang.Close()
                    RsChang = Nothing
                    ConnChang.Close()
                    ConnChang = Nothing
                    Exit Sub
                End If
                ' Copies field by position rather than by name. Field i of each old row goes to
                ' field i of the new row, for example field 0 into CODE. This means the old
                ' table's columns must follow the new column order, and there must be no more of
                ' them.
                If RsOld.RecordCount > 0 Then
                    RsOld.MoveFirst()
                    Do While Not RsOld.EOF
                        RsChang.AddNew()
                        For i = 0 To RsOld.Fields.Count - 1
                            RsChang.Fields(i).Value = RsOld.Fields(i).Value
                        Next i
                        ' Each row is committed before the cursor advances, so rows written before
                        ' a later failure remain in the table.
                        RsChang.Update()
                        RsOld.MoveNext()
                    Loop
                End If
                RsOld.Close()
                RsOld = Nothing
                ConnOld.Close()
                ConnOld = Nothing
            End If
        End If
        ' Runs whether or not anything was copied, so the new file's recordset and connection are
        ' always released at the end of a normal run.
        RsChang.Close()
        RsChang = Nothing
        ConnChang.Close()
        ConnChang = Nothing
    End Sub
End Module
