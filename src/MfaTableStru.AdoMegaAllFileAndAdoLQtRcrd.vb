' Two routines each make sure a Jet (Access .MDB) database file exists, protected with the
' password in PSWD, and then try to add a fixed-schema table with single-column indexes to it
' through ADOX. They work through shared module-level state: ExpTableStru (DbsName and TblName are
' set first), strConn, Cat, CatConn and tbl, plus the folders OperDir and LqtDir. Each follows the
' same order: build the file path, create the database if no file is found, open a password
' connection, bind the catalog to it, switch to On Error Resume Next, build the table and append
' it, then branch on Err.Number. AdoLQtRcrd has one extra step: when that error number is seen and
' ExpTableStru.MTN is "Y", it drops and re-creates its six indexes on the table already in the
' file.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Module MfaTableStru
    Public Sub AdoMegaAllFile()
        'Make Access Database
        ExpTableStru.DbsName = OperDir & "ALLGROUP.MDB"
        ExpTableStru.TblName = "AUTODATA"
        ' Dir returns an empty string when the file is missing, so the catalog creates a new empty
        ' database carrying the PSWD password. The catalog is released right after, because the
        ' open below uses its own connection.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must be in this connection string, because the file was created with that
        ' database password. Opening without it would fail before any table work starts.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the sub, errors are not raised. A failed column, index or table
        ' append, and even a failed Close, only shows up in Err.Number. Nothing clears Err in
        ' between, so the check after Tables.Append sees the latest error from any step above it.
        On Error Resume Next
        '1记录
        tbl = New ADOX.Table
        ' Inside this With block, "tbl." and the bare "." forms both refer to the same new Table
        ' object, which exists only in memory until Cat.Tables.Append.
        With tbl
            tbl.ParentCatalog = Cat
            tbl.Name = ExpTableStru.TblName
            tbl.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("PIQ", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TPQ", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TSQ", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            tbl.Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("AQNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("APACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("ANW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("AGW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("BQNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("BPACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("BNW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("BGW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("CQNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("CPACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("CNW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("CGW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("DQNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("DPACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("DNW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("DGW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("EQNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("EPACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("ENW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("EGW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            tbl.Columns.Append("RMK1", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("RMK2", ADOX.DataTypeEnum.adVarWChar, 1)
            Dim I As Integer
            ' Columns are counted from zero, so this loop marks every appended column nullable. An
            ' insert can therefore leave any field empty, including the indexed ones.
            For I = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index is named after the single column it covers, so the index name and the
            ' column name must be changed together.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("OURNB2", "OURNB2")
        End With
        ' This is the step that writes the table into the .MDB file. If it fails, no AUTODATA
        ' table is created by this call.
        Cat.Tables.Append(tbl)
        ' Both branches drop the catalog in the same way, so the result of the append does not
        ' change what happens next. The existing AUTODATA table and its indexes are never altered
        ' here.
        If Err.Number = -2147217857 Then
            Cat = Nothing
        Else
            Cat = Nothing
        End If
        ' The connection is closed after the catalog is released. tbl is not set to Nothing here,
        ' so the module-level reference still holds the last Table object.
        CatConn.Close()
        CatConn = Nothing
    End Sub
    ''' <summary>
    ''' Same flow as AdoMegaAllFile, but for LQTRCRD.MDB under LqtDir. Its table includes adDate
    ''' columns and six indexes, and it can rebuild those indexes on a table that already exists.
    ''' </summary>
    Public Sub AdoLQtRcrd()
        'Make Access Database
        ExpTableStru.DbsName = LqtDir & "LQTRCRD.MDB"
        ExpTableStru.TblName = "LQTRCRD"
        ' A missing file is created with the PSWD password, just as in AdoMegaAllFile. An existing
        ' file is reused as it is.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password connection is required because the database is created with that password.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Errors from the schema steps below are swallowed. The outcome is read only from
        ' Err.Number after Tables.Append.
        On Error Resume Next
        '1记录
        tbl = New ADOX.Table
        With tbl
            tbl.ParentCatalog = Cat
            tbl.Name = ExpTableStru.TblName
            tbl.Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CSTMCODE", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            tbl.Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("MDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            tbl.Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 8)
            tbl.Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("SHPAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("ACNTER", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' FINDTE, ODRDTE, DELDTE, CHKDEL and SCHDEL are adDate columns. CHKDEL and SCHDEL are
            ' also indexed below.
            tbl.Columns.Append("FINDTE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("NOTA", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("NOTB", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("NOTC", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("NOTD", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("NOTE", ADOX.DataTypeEnum.adVarWChar, 75)
            Dim I As Integer
            ' Every column becomes nullable, so records can be inserted with only some fields
            ' filled.
            For I = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' These six index names match the names deleted and re-appended in the MTN branch.
            ' Renaming one here means renaming it there too.
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("CSTMCODE", "CSTMCODE")
            .Indexes.Append("CHKDEL", "CHKDEL")
            .Indexes.Append("SCHDEL", "SCHDEL")
            .Indexes.Append("ITMREC", "ITMREC")
        End With
        Cat.Tables.Append(tbl)
        ' Only this exact error number leads to the index rebuild path. Any other value, including
        ' zero, goes to the plain cleanup in the outer Else.
        If Err.Number = -2147217857 Then
            ' With MTN = "Y", the table already in the file is reached by the literal name
            ' "LQTRCRD". That name has to stay equal to the TblName set at the top of this sub.
            If ExpTableStru.MTN = "Y" Then
                ' The in-memory Table that failed to append is dropped. All later index work
                ' targets the catalog's own copy of the table.
                tbl = Nothing
                ' Under On Error Resume Next, deleting an index that is not there does not stop
                ' the routine. The re-append steps still run for every index.
                Cat.Tables("LQTRCRD").Indexes.Delete("PROODR")
                Cat.Tables("LQTRCRD").Indexes.Delete("ODRNBR")
                Cat.Tables("LQTRCRD").Indexes.Delete("CSTMCODE")
                Cat.Tables("LQTRCRD").Indexes.Delete("CHKDEL")
                Cat.Tables("LQTRCRD").Indexes.Delete("SCHDEL")
                Cat.Tables("LQTRCRD").Indexes.Delete("ITMREC")

                ' Appending an index to a table that already belongs to the catalog takes effect
                ' in the database file at once. No separate save step is needed before the
                ' connection closes.
                Cat.Tables("LQTRCRD").Indexes.Append("PROODR", "PROODR")
                Cat.Tables("LQTRCRD").Indexes.Append("ODRNBR", "ODRNBR")
                Cat.Tables("LQTRCRD").Indexes.Append("CSTMCODE", "CSTMCODE")
                Cat.Tables("LQTRCRD").Indexes.Append("CHKDEL", "CHKDEL")
                Cat.Tables("LQTRCRD").Indexes.Append("SCHDEL", "SCHDEL")
                Cat.Tables("LQTRCRD").Indexes.Append("ITMREC", "ITMREC")
                ' The connection is closed before the catalog is released, in the same order as
                ' the other two branches.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Else
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            End If
        Else
            ' This path is taken when Err.Number differs from the checked code, including a
            ' successful create. It releases tbl, the connection and the catalog.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
