' Makes sure a per-country Jet database file exists, protected by the password in PSWD, then uses
' ADOX to define its TABLE1 schema with columns and indexes, and finally hands control to
' FirstOPenFile. The work runs through module-level state shared across the partial module:
' DbsName, TblName, strConn, Cat, CatConn, tbl and HaveMdb. HaveMdb ends as "N" when the file was
' created by this call and "Y" when it already existed. Cat, CatConn and tbl are released before
' the method returns or throws.
Imports ADODB
Partial Module ExpTableStru


    ''' <summary>
    ''' Builds the country's database path from OCntyDir and MCNTY, creates the file if absent, adds
    ''' TABLE1 to it, and then calls FirstOPenFile. It returns quietly if the table append fails with
    ''' the one error code checked below, and raises any other failure to the caller. MCNTY, OCntyDir
    ''' and PSWD must be set before calling.
    ''' </summary>
    Public Sub AdoCntyFile()
        ' The path is built by plain concatenation, so OCntyDir needs its trailing separator. For
        ' example, OCntyDir "C:\DATA\" with MCNTY "US" gives "C:\DATA\US.MDB", but "C:\DATA" would
        ' give "C:\DATAUS.MDB".
        DbsName = OCntyDir & MCNTY & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so this branch runs only for
        ' a database that does not exist yet.
        If Trim(Dir(DbsName)) = "" Then
            ' The password in the connection string becomes the database password of the new file.
            ' The same string must be used again when the file is reopened below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file. It is closed here so
            ' that the file is reopened only once, through CatConn.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            HaveMdb = "N"
        Else
            ' The database is not recreated here. The code below still tries to add TABLE1 to the
            ' existing file.
            HaveMdb = "Y"
        End If
        Cat = New ADOX.Catalog
        ' The connection is held in CatConn, not created implicitly by the catalog, so that the
        ' cleanup code can close it explicitly on every path.
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the method. Each failing statement is skipped, Err
        ' keeps the most recent error, and that error is only examined after Cat.Tables.Append.
        On Error Resume Next
        tbl = New ADOX.Table
        Dim f As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The 104 columns are appended in this fixed order, from ITMREC through PPINO. The
            ' price block groups UP, RAT, QRAT, CRY and UDTE and repeats them for the prefixes S,
            ' H, L, P and O. The cost block does the same with FCTY, COST, FCTYNBR, QNTY, PACK,
            ' NW, GW and CDTE.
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

            ' Every appended column gets its Attributes replaced by adColNullable, so any field
            ' may be left Null. With 104 columns, f runs from 0 to 103.
            For f = 0 To tbl.Columns.Count - 1
                .Columns(f).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index has the same name as the single column it covers. Only NBR, OURNBR and
            ' PINBR are indexed.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("PINBR", "PINBR")
        End With
        ' The table is written to the database file only at this point. The column and index
        ' definitions above exist only in memory until this append succeeds.
        Cat.Tables.Append(tbl)
        ' Only this exact error number skips FirstOPenFile quietly. Any other failure, including one
        ' from the column or index setup, is raised to the caller instead of reaching FirstOPenFile.
        If Err.Number = -2147217857 Then
            ' TABLE1 is not created in this branch, but HaveMdb keeps the value set above, and a
            ' newly created empty file stays on disk.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            Dim ex As Exception = Nothing
            ' The pending error is captured before cleanup because the Close call below could
            ' raise its own error under Resume Next and overwrite Err.
            If Err.Number <> 0 Then ex = Err.GetException()
            tbl = Nothing
            ' The connection is closed before any rethrow, so the database file is not left open
            ' when an exception reaches the caller.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If ex IsNot Nothing Then
                ' Resume Next must be turned off first. Otherwise the Throw would be trapped by
                ' this method's own handler and execution would continue to FirstOPenFile.
                On Error GoTo 0
                Throw ex
            End If
            ' This is reached only when Err.Number was 0. By then CatConn is closed and Cat and
            ' tbl are released, so nothing from this method holds the file open.
            FirstOPenFile()
        End If

    End Sub
    Public Sub Cn2ToCn2()

    End Sub
End Module
