' Makes sure the Jet database for the current material turn exists and holds a material table
' whose columns and indexes match the full definition built here. A missing database file is
' created first. A catalog connection is then opened and a complete table definition, with its
' indexes, is appended. If that Append fails with the one error number checked, the existing table
' is upgraded instead: each missing column group is added, and the composite indexes are added
' when absent. Before two of those indexes are added, every Null field in the table is overwritten
' with "" or 0 through a separate recordset connection. All state lives in module-level variables
' shared with the rest of MfaBom, and errors after the catalog is opened are passed over rather
' than raised.
Imports ADODB
Imports ADOX

Partial Module MfaBom
    ''' <summary>
    ''' Works only through module-level state. MatTurn picks both the file name and the table name.
    ''' ProdDir is joined directly to the file name, so it must already end with a path separator.
    ''' PSWD is the database password used both when creating the file and on every later open. In
    ''' both branches Cat, CatConn and tbl are set to Nothing before the method ends, so callers
    ''' cannot reuse the catalog or connection afterwards and must call this again to reopen them.
    ''' </summary>
    Public Sub AllMatList()
        ' Str puts a leading space before a positive number and Trim removes it. For example,
        ' MatTurn = 2 gives Str = " 2" and Mdb = "MAT2". The same string names the file (MAT2.MDB
        ' under ProdDir) and, further down, the table inside that file.
        Mdb = "MAT" & Trim(Str(MatTurn))
        ' Dir returns an empty string when no file matches. The database is therefore created only
        ' the first time a given MatTurn is used, and an existing file is never recreated or
        ' emptied here.
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            ' The password is part of the connection string given to Catalog.Create, so the new
            ' file is protected with PSWD and every later open must present the same password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes a new, empty Jet database file and leaves the catalog holding
            ' an open connection to that file.
            Cat.Create(strConn)
            ' ActiveConnection is typed as Object, so it is cast to ADODB.Connection to reach
            ' Close. Closing it and dropping the catalog releases the new file before it is opened
            ' again with a fresh connection below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New Catalog
        ' CatConn is opened explicitly with the password and then bound to the new catalog. From
        ' here on, every table, column and index change goes through this one connection until it
        ' is closed at the end of whichever branch runs.
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" _
                     & "data source=" & ProdDir & Mdb & ".MDB;" _
                     & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here, a failing statement does not stop the method. Execution moves on to the next
        ' statement and Err.Number keeps the error code, and the branch after the table Append
        ' depends on that. It also means that a failing column Append, property set, recordset
        ' step or index Append later on passes without any notice to the caller.
        On Error Resume Next
        ' The table is only built in memory inside this With block. Nothing reaches the database
        ' until it is appended to the catalog's Tables collection after the block, and at that
        ' point the columns and indexes are created together.
        tbl = New ADOX.Table
        With tbl
            ' ParentCatalog ties the in-memory table to the open catalog before any column is
            ' defined on it.
            .ParentCatalog = Cat
            ' The table gets the same name as the file, so MAT1.MDB holds a table named MAT1. The
            ' upgrade branch below relies on exactly those two names when MatTurn is 1 or 2.
            .Name = Mdb
            ' adVarWChar columns are variable-length Unicode text, and the third argument is their
            ' maximum length in characters. MATNBR, NBR and OURNBR each hold up to 22 characters.
            ' MATNBR and OURNBR also get single-column indexes further down.
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CODE1TO3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 30)
            ' MATNME01 through MATNME25 are 25 text columns of 30 characters each, appended in
            ' numeric order. Code that reads fields by position sees them in that order only in a
            ' freshly created table.
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)
            ' From here on, the definition mixes adDouble numeric columns and adDate columns with
            ' the text columns. A size argument is passed for each of these as well.
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adDouble, 10)
            ' MODELKIND through CHKOKB are one-character text columns. The exceptions are
            ' CMDMODENBR (30), PUNIT (5), ATTR (2) and UPNBR (22).
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The run from ACQ to RTNDTE is mostly adDouble columns of size 11, with three adDate
            ' columns placed in between: LINDTE, LODTE and RTNDTE.
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            ' Five groups follow, each with a cost, a FCTY text column of 8, a one-character INSP
            ' column and a 22-character number column. The number columns run FANBR, FBNBR, FCNBR,
            ' FDNBR and FENBR for groups 1 to 5.
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("NOBUYMAT", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The TW-prefixed block repeats the five cost groups with the same types and sizes: 20
            ' columns in all. The upgrade branch treats these 20 as one unit, keyed on TWCOST1.
            .Columns.Append("TWCOST1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWFCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TWINSP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TWFANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TWCOST2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWFCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TWINSP2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TWFBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TWCOST3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWFCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TWINSP3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TWFCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TWCOST4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWFCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TWINSP4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TWFDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TWCOST5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWFCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TWINSP5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TWFENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            ' The existing-table branch has an upgrade block for each column from IMPCNTY to the
            ' end, and also for the TW groups and the SCSTDLR/DLRRATE pair. Every such block
            ' declares the same type and size as this definition. Any column before IMPCNTY
            ' outside those groups is created only here, with a brand-new table.
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("HSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LPHQDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHKLSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKLPHQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("LSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("CHKLPHQDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHKLSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHKLPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("CHKLSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("CHKRTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKBADQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("MAKEMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MKLOW2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CHKMOREQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKSCRAP", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKLESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKLESSACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)
            '
            Dim i As Integer
            ' Attributes is assigned, not combined, so every column of a new table ends up with
            ' exactly adColNullable and accepts Null. Indexed columns such as MATNBR and MKLOW1
            ' are included. This is why the upgrade branch later has to fill Null fields in
            ' existing rows.
            For i = 0 To tbl.Columns.Count - 1
                tbl.Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next
            '
            indx0 = New Index
            With indx0
                .Name = "MATNBR"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar)
            End With
            ' Appending each index to the table before the table is appended to the catalog means
            ' the table and all eight of its indexes are created by that single catalog Append.
            tbl.Indexes.Append(indx0)
            '
            indx1 = New Index
            With indx1
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx1)
            '
            indx2 = New Index
            With indx2
                .Name = "DESCODE"
                .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx2)
            '
            indx3 = New Index
            With indx3
                .Name = "MATCODE"
                .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx3)
            '
            indx4 = New Index
            With indx4
                .Name = "CHO1"
                .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx4)
            '
            indx5 = New Index
            With indx5
                ' Three composite indexes follow. MATNOLOW1 orders rows by MATNBR and then MKLOW1,
                ' GMKNOLOW1 by GMAKENBR and then MKLOW1, and MATGMKNO by MATNBR and then GMAKENBR.
                ' The upgrade branch recreates all three with identical definitions when they are
                ' missing from an older table.
                .Name = "MATNOLOW1"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx5)
            '
            indx6 = New Index
            With indx6
                .Name = "GMKNOLOW1"
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx6)
            '
            indx7 = New Index
            With indx7
                .Name = "MATGMKNO"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx7)
        End With
        ' If a table named Mdb already exists, this Append fails. Under On Error Resume Next,
        ' execution continues and the error number chooses between upgrading the existing table
        ' and simply releasing the objects.
        Cat.Tables.Append(tbl)
        ' Only this one error number leads into the upgrade path. That path then works on the
        ' table already stored under Mdb in the catalog, not on the in-memory definition. No
        ' error, or any other error number, takes the Else branch, which only closes and releases
        ' the objects.
        If Err.Number = &H80040E3F Then
            ' The in-memory definition is dropped because every step below reads and alters the
            ' table that is already stored in the database.
            tbl = Nothing
            '
            '::::
            AA1 = ""
            ' Each upgrade group comes as a pair of blocks, one for MAT1 and one for MAT2. Only
            ' the block matching MatTurn runs. For any other MatTurn no columns are added here,
            ' although the index checks after the column groups still run against the table named
            ' Mdb.
            If MatTurn = 1 Then
                ' The scan walks the column collection by index and compares names one by one. It
                ' does not stop early, so with a match the loop still finishes before AA1 is
                ' tested.
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    ' TWCOST1 stands in for all 20 TW columns. If it is present, the group is
                    ' skipped entirely. If it is absent, all 20 are appended, and for any of them
                    ' that already exists the Append fails and is passed over.
                    If Cat.Tables("MAT1").Columns(i).Name = "TWCOST1" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    ' Columns added to an existing table go after its current last column, so an
                    ' upgraded table's column order differs from a fresh one. Access by field name
                    ' is unaffected, while access by ordinal position is not. This path does not
                    ' set adColNullable as the fresh definition does. Instead, each column added
                    ' in this group gets the Jet provider property Allow Zero Length set to True
                    ' right after its Append.
                    Cat.Tables("MAT1").Columns.Append("TWCOST1", ADOX.DataTypeEnum.adDouble, 10)
                    ' The property is reached by column name through the live table, so the column
                    ' must already have been appended for this lookup to find it.
                    Cat.Tables("MAT1").Columns("TWCOST1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT1").Columns("TWFCTY1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWINSP1", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("TWINSP1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFANBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("TWFANBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWCOST2", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT1").Columns("TWCOST2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT1").Columns("TWFCTY2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWINSP2", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("TWINSP2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("TWFBNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWCOST3", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT1").Columns("TWCOST3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT1").Columns("TWFCTY3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWINSP3", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("TWINSP3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("TWFCNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWCOST4", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT1").Columns("TWCOST4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT1").Columns("TWFCTY4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWINSP4", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("TWINSP4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("TWFDNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWCOST5", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT1").Columns("TWCOST5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT1").Columns("TWFCTY5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWINSP5", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("TWINSP5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT1").Columns.Append("TWFENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("TWFENBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                End If
            End If
            '
            AA1 = ""
            ' Same TW group as above, applied to MAT2 when MatTurn is 2, with the same marker,
            ' names, types and sizes.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "TWCOST1" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("TWCOST1", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("TWCOST1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT2").Columns("TWFCTY1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWINSP1", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("TWINSP1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFANBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("TWFANBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWCOST2", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("TWCOST2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT2").Columns("TWFCTY2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWINSP2", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("TWINSP2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("TWFBNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWCOST3", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("TWCOST3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT2").Columns("TWFCTY3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWINSP3", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("TWINSP3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("TWFCNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWCOST4", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("TWCOST4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT2").Columns("TWFCTY4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWINSP4", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("TWINSP4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("TWFDNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWCOST5", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("TWCOST5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
                    Cat.Tables("MAT2").Columns("TWFCTY5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWINSP5", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("TWINSP5").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                    Cat.Tables("MAT2").Columns.Append("TWFENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("TWFENBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    '
                End If
            End If
            '
            '
            AA1 = ""
            ' SCSTDLR marks a pair: a 3-character text column and the adDouble DLRRATE. Both are
            ' appended when SCSTDLR is absent.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "SCSTDLR" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                    Cat.Tables("MAT1").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT1").Columns("DRLRATE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same SCSTDLR marker test and appends for MAT2, run only when MatTurn is 2.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "SCSTDLR" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                    Cat.Tables("MAT2").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
                    Cat.Tables("MAT2").Columns("DRLRATE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' IMPCNTY marks a pair: IMPCNTY as 20-character text and STDPKQ as adDouble of size 6,
            ' the same as in the fresh definition.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "IMPCNTY" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
                    Cat.Tables("MAT1").Columns("IMPCNTY").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
                    Cat.Tables("MAT1").Columns("STDPKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same IMPCNTY pair, applied to MAT2 when MatTurn is 2, with the same sizes and Allow
            ' Zero Length setting on both columns.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "IMPCNTY" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
                    Cat.Tables("MAT2").Columns("IMPCNTY").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
                    Cat.Tables("MAT2").Columns("STDPKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' CHKACQ marks three adDouble columns of size 11: CHKACQ, CHKODRQ and CHKSTKQ. All
            ' three are appended together when the marker is missing.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "CHKACQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("CHKACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same three CHKACQ columns, added to MAT2 when MatTurn is 2 and CHKACQ is not found
            ' there.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "CHKACQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("CHKACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' The marker LPHQDTE is the last of the three date columns appended. A table that
            ' somehow has only LSTKQDTE or HSTKQDTE still counts as missing the group, and
            ' re-appending those existing names fails and is passed over.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "LPHQDTE" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("LSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT1").Columns("LSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("HSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT1").Columns("HSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("LPHQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT1").Columns("LPHQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same date-column group for MAT2, keyed on LPHQDTE as well, so the same
            ' partial-presence behaviour applies.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "LPHQDTE" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("LSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT2").Columns("LSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("HSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT2").Columns("HSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("LPHQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT2").Columns("LPHQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' The marker CHKLPHQ is the second column of this pair. The scan therefore looks for
            ' CHKLPHQ, while CHKLSTKQ is appended first.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "CHKLPHQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("CHKLSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKLSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLPHQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKLPHQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same CHKLSTKQ/CHKLPHQ pair for MAT2 when MatTurn is 2, keyed on CHKLPHQ.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "CHKLPHQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("CHKLSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKLSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLPHQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKLPHQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            ' LPHQTIME marks two 6-character text columns, LPHQTIME and LSTKQTIME, matching their
            ' size in the fresh definition.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "LPHQTIME" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("LPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT1").Columns("LPHQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("LSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT1").Columns("LSTKQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same pair of 6-character time columns, added to MAT2 when LPHQTIME is not found
            ' there.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "LPHQTIME" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("LPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT2").Columns("LPHQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("LSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT2").Columns("LSTKQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' CHKLPHQDTE marks four columns: two adDate columns followed by two 6-character text
            ' columns. All four are appended when the first is missing.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "CHKLPHQDTE" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("CHKLPHQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT1").Columns("CHKLPHQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT1").Columns("CHKLSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT1").Columns("CHKLPHQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT1").Columns("CHKLSTKQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same four-column group for MAT2 when MatTurn is 2, keyed on CHKLPHQDTE.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "CHKLPHQDTE" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("CHKLPHQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT2").Columns("CHKLPHQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLSTKQDTE", ADOX.DataTypeEnum.adDate, 10)
                    Cat.Tables("MAT2").Columns("CHKLSTKQDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT2").Columns("CHKLPHQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                    Cat.Tables("MAT2").Columns("CHKLSTKQTIME").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' CHKRTNQ marks the adDouble pair CHKRTNQ and CHKBADQ, both of size 11.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "CHKRTNQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("CHKRTNQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKRTNQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKBADQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKBADQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same CHKRTNQ/CHKBADQ pair, added to MAT2 when MatTurn is 2.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "CHKRTNQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("CHKRTNQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKRTNQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKBADQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKBADQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' MAKEMRP marks two one-character text columns, MAKEMRP and MSTEP1.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "MAKEMRP" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("MAKEMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("MAKEMRP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT1").Columns("MSTEP1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same MAKEMRP/MSTEP1 pair for MAT2 when MatTurn is 2.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "MAKEMRP" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("MAKEMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("MAKEMRP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("MAT2").Columns("MSTEP1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' MKLOW1 marks the two 22-character columns MKLOW1 and MKLOW2. MKLOW1 must exist
            ' before the MATNOLOW1 and GMKNOLOW1 indexes are appended further down, so this group
            ' has to run before the index step.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "MKLOW1" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("MKLOW1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("MKLOW2", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT1").Columns("MKLOW2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same MKLOW1/MKLOW2 pair for MAT2. It precedes the index step, which needs MKLOW1 in
            ' the table named Mdb.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "MKLOW1" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("MKLOW1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("MKLOW2", ADOX.DataTypeEnum.adVarWChar, 22)
                    Cat.Tables("MAT2").Columns("MKLOW2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' The scan looks for CHKMOREQ, but MOREQ is appended first. If MOREQ already exists,
            ' its Append fails and is passed over, and CHKMOREQ is still added after it.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "CHKMOREQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("MOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKMOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKMOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "CHKMOREQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("MOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKMOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKMOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' SCRAP marks the adDouble pair SCRAP and CHKSCRAP, both of size 11.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "SCRAP" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("SCRAP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKSCRAP", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKSCRAP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same SCRAP/CHKSCRAP pair for MAT2 when MatTurn is 2.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "SCRAP" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("SCRAP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKSCRAP", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKSCRAP").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' LESSODRQ marks four adDouble columns of size 11: LESSODRQ, CHKLESSODRQ, LESSACQ and
            ' CHKLESSACQ.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "LESSODRQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("LESSODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKLESSODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("LESSACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT1").Columns.Append("CHKLESSACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("CHKLESSACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same four LESS columns, added to MAT2 when LESSODRQ is not found there.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "LESSODRQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("LESSODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKLESSODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("LESSACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                    Cat.Tables("MAT2").Columns.Append("CHKLESSACQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("CHKLESSACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            '::::
            AA1 = ""
            AA1 = ""
            ' MOREQ gets its own presence test. It is therefore present even in a table where
            ' CHKMOREQ already existed and the group above was skipped.
            If MatTurn = 1 Then
                For i = 0 To Cat.Tables("MAT1").Columns.Count - 1
                    If Cat.Tables("MAT1").Columns(i).Name = "MOREQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT1").Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT1").Columns("MOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '
            AA1 = ""
            ' Same standalone MOREQ check, applied to MAT2 when MatTurn is 2.
            If MatTurn = 2 Then
                For i = 0 To Cat.Tables("MAT2").Columns.Count - 1
                    If Cat.Tables("MAT2").Columns(i).Name = "MOREQ" Then
                        AA1 = "HAVE"
                    End If
                Next
                If AA1 = "" Then
                    Cat.Tables("MAT2").Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)
                    Cat.Tables("MAT2").Columns("MOREQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                End If
            End If
            '::::
            AA1 = ""
            ' BB1 is the found flag for index names and BB is the index count. Only GMKNOLOW1 is
            ' looked for here, yet when it is absent both MATNOLOW1 and GMKNOLOW1 are appended
            ' further down. MATNOLOW1 has no check of its own, so if it already exists its Append
            ' fails and is passed over.
            BB1 = ""
            BB = Cat.Tables(Mdb).Indexes.Count
            For bbb = 0 To BB - 1
                If Cat.Tables(Mdb).Indexes(bbb).Name = "GMKNOLOW1" Then BB1 = "HAVE"
            Next
            If BB1 = "" Then
                ' The catalog connection is closed and the catalog dropped before a separate
                ' connection is opened for the row-by-row pass. Both are rebuilt after that pass
                ' so the indexes can be appended.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                '
                '
                Mdb4 = ProdDir & Mdb & ".MDB;"
                ' The table name itself is the source, because the recordset is opened with
                ' adCmdTableDirect rather than with an SQL statement.
                SqlString4 = Mdb
                Conn4 = New ADODB.Connection
                Rs4 = New ADODB.Recordset
                Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs4.ActiveConnection = Conn4
                ' The Index property can be used only with a server-side cursor on a table opened
                ' with adCmdTableDirect, so both are set before Open. Rows are then visited in
                ' MATNBR index order, which relies on the MATNBR index existing in the table.
                Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs4.Index = "MATNBR"
                ' A keyset cursor with optimistic locking lets each field be changed and written
                ' back with Update while the loop walks the table.
                Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' RsOp4 is "Y" only while Rs4 is open in this pass, and it is set back to "N" once
                ' the recordset and connection are closed.
                RsOp4 = "Y"
                ' On an empty table, MoveFirst raises an error that is passed over. EOF is already
                ' True, so the loop body never runs and the method goes straight on to adding the
                ' indexes.
                Rs4.MoveFirst()
                Do While Not Rs4.EOF
                    ' Every field of the current row is checked, whatever its type, including the
                    ' index columns MATNBR, GMAKENBR and MKLOW1.
                    For p = 0 To Rs4.Fields.Count - 1
                        If IsDBNull(Rs4.Fields(p).Value) Then
                            ' 202 is ADO's adVarWChar, the type of every text column defined in
                            ' this table, so a Null text field becomes "". Every other type,
                            ' whether the adDouble or the adDate columns, gets 0. For example, a
                            ' row with Null in both MKLOW1 and SCRAP ends with MKLOW1 = "" and
                            ' SCRAP = 0.
                            If Rs4.Fields(p).Type = 202 Then
                                Rs4.Fields(p).Value = ""
                            Else
                                Rs4.Fields(p).Value = 0
                            End If
                            ' Update runs after each individual field change. A row with three
                            ' Null fields is therefore written three times, and a row with no Null
                            ' field is not written at all.
                            Rs4.Update()
                        End If
                    Next
                    Rs4.MoveNext()
                Loop
                ' The recordset and its connection are closed before the catalog is reopened, so
                ' the index build below runs on a connection that is not also holding the table
                ' open through a cursor.
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                '
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
                ' The catalog is rebuilt with the same password-bearing connection string as
                ' before, because it was released ahead of the data pass.
                Cat = New Catalog
                CatConn = New Connection
                CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" _
                             & "data source=" & ProdDir & Mdb & ".MDB;" _
                             & "Jet OLEDB:Database Password=" & PSWD & ";")
                Cat.ActiveConnection = CatConn
                '
                indx5 = New Index
                With indx5
                    .Name = "MATNOLOW1"
                    .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables(Mdb).Indexes.Append(indx5)
                '
                indx6 = New Index
                With indx6
                    .Name = "GMKNOLOW1"
                    .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables(Mdb).Indexes.Append(indx6)
            End If
            '
            BB1 = ""
            ' The MATGMKNO check runs whether or not the index step above ran. In both cases Cat
            ' is connected at this point, either the original catalog or the one reopened after
            ' the data pass.
            BB1 = ""
            BB = Cat.Tables(Mdb).Indexes.Count
            For bbb = 0 To BB - 1
                If Cat.Tables(Mdb).Indexes(bbb).Name = "MATGMKNO" Then BB1 = "HAVE"
            Next
            If BB1 = "" Then
                '
                indx7 = New Index
                With indx7
                    .Name = "MATGMKNO"
                    .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar)
                End With
                ' MATGMKNO is appended to the stored table under the name Mdb, using the same
                ' column order as in the fresh definition: MATNBR first, then GMAKENBR.
                Cat.Tables(Mdb).Indexes.Append(indx7)
                '
            End If
            '
            tbl = Nothing
            ' The upgrade path ends by closing the catalog connection and releasing the objects,
            ' the same as the Else branch, so no connection to the file stays open after the
            ' method returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch is reached when the table was newly created with its indexes, or when
            ' Append failed with any other error number. In both cases the objects are only closed
            ' and released, with no upgrade or data pass.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
