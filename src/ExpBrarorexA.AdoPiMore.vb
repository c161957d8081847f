' Makes sure the Jet database PIMORE.MDB exists and holds a PIRECORD table with the expected
' columns and index, creating or upgrading it through ADOX over an ADODB connection. If the file
' is absent it is created first; then a full table definition is appended, and the result of that
' append decides the path. Success means a fresh table: the connection is closed and FirstOPenFile
' is called. The error the code treats as an existing table leads instead to adding missing column
' groups, dropping PK01 to PK20, adding the index if absent and setting PimoreChange. Shared
' variables such as Cat, CatConn, tbl and FF1 carry state between these steps.
Imports System.Data.OleDb
Imports ADODB

Partial Module ExpBrarorexA


    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are TODES, OperDir and PSWD, and its
    ''' results are the file on disk, PimoreChange and the call to FirstOPenFile. Callers must
    ''' expect an exception even after the database file has already been created, because the
    ''' append error is only raised after creation.
    ''' </summary>
    Sub AdoPiMore()

        '=============== P_INO ================

        If TODES = "TEMP" Then
            DbsName = "C:\TOPEXP\PIMORE.MDB"
        Else
            ' OperDir is joined with no separator added, so it must end in a backslash: D:\DATA\
            ' gives D:\DATA\PIMORE.MDB, while D:\DATA would give D:\DATAPIMORE.MDB.
            DbsName = OperDir & "PIMORE.MDB"
        End If

        ' TblName names the table only in the create path. The upgrade path below uses the literal
        ' PIRECORD, so both must be changed together.
        TblName = "PIRECORD"

        ' Dir returns an empty string when no file matches the path, so an empty result means the
        ' database has to be created before it can be opened below.
        If Trim(Dir(DbsName)) = "" Then  'this checks if database exist
            ' The same password PSWD is used here and for the open below, so the file created now
            ' can only be opened with the value PSWD holds at this point.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes a new, empty Jet database file at DbsName and leaves the
            ' catalog holding an open connection to it.
            Cat.Create(strConn)
            ' That first connection is closed and the catalog released. The file is then reopened
            ' below through CatConn, which is the one connection the rest of the procedure uses
            ' and closes.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' From here on the catalog and connection live in the shared Cat and CatConn. Every path
        ' after the table append closes CatConn and sets both to Nothing before leaving.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding CatConn as the active connection makes every Tables, Columns and Indexes call
        ' below act on this open file.
        Cat.ActiveConnection = CatConn

        ' From here to the end of the procedure every runtime error is swallowed and execution
        ' continues with the next statement. Errors from opening the file above still reach the
        ' caller, but a failed column add, delete or index append below leaves no trace. A failed
        ' table create is raised to the caller further down.
        On Error Resume Next

        ' The table object is only a definition held in memory. The columns and index added inside
        ' this With block reach the file only when Cat.Tables.Append runs.
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before any columns are appended links the new definition to
            ' the open catalog and its provider.
            .ParentCatalog = Cat

            .Name = TblName 'change the table name, in which table,create,modify,insert,delete

            ' Columns are created in the order listed here. The upgrade path adds missing columns
            ' at the end of an existing table, so column order can differ between files; reading
            ' by name rather than by position avoids that.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' DATE is a 20-character text column. ODRDTE, DELDTE, NODRDTE, NDELDTE and SHIPOUTDATE
            ' further down are the real adDate columns.
            .Columns.Append("DATE", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CUSTOMER", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("TLE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ADDRESS", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TERMS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HEAD", ADOX.DataTypeEnum.adVarWChar, 80)
            ' Numbers are stored as adDouble. For adVarWChar columns the third argument is the
            ' maximum length in characters, so SHMK1 below is created with 30, and that size feeds
            ' the PimoreChange test near the end.
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPN1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDE1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDEA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("FOBI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("SHPRT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TRSPT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESTN", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("LCID", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LCOPDT", ADOX.DataTypeEnum.adVarWChar, 51)
            .Columns.Append("LCBK", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LIDMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INT11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("INNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKGS1", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKINV", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTINV", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKNOS", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("LCNO", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("BCTRM", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BCTM1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BCTM2", ADOX.DataTypeEnum.adVarWChar, 40)

            ' Every column from BATCH onward also has a check-and-append block in the upgrade
            ' path. A column added to this list needs a matching block there, or existing files
            ' will never receive it.
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)      ' S800 mail change

            .Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("DESC", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESD", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESE", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESF", ADOX.DataTypeEnum.adVarWChar, 80)

            .Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)        ' 04/2014
            .Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)        ' 04/2014

            .Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)      ' 07/2014
            .Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)      ' 07/2014
            .Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)        ' 07/2014


            ' Runs over every column appended above and marks each one nullable, so a row may
            ' leave any field empty. Columns added by the upgrade path do not pass through this
            ' loop; they only get the zero-length property.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' A two-column index on PINUMBER then BATCH. No Unique or PrimaryKey flag is set here,
            ' so the index orders rows and speeds lookups without forbidding repeated pairs
            ' itself.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINUMBER"
                ' PINUMBER is the first column of the index, so lookups by PINUMBER alone can also
                ' use it.
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 0)   ' for multi, seperating using batch
            End With

            ' The index is attached before the table is appended, so a fresh table gets it in the
            ' same step. The upgrade path rebuilds an identical index only when no index with this
            ' name exists.
            tbl.Indexes.Append(indx0)

        End With

        ' With Resume Next active, a failure here does not stop the procedure. Its details stay in
        ' Err until they are copied out below.
        Cat.Tables.Append(tbl)

        ' Err is copied into locals because Err.Clear resets it, and the re-raise below must
        ' report the original number, source and description.
        Dim AppendErrNo As Integer = Err.Number
        Dim AppendErrSrc As String = Err.Source
        Dim AppendErrDesc As String = Err.Description
        ' After clearing, the tests below read only the saved append result, and later swallowed
        ' errors in the upgrade path start again from zero.
        Err.Clear()
        ' Zero means the table was just created. The one listed number is handled below as an
        ' existing table. Any other number is treated as fatal: the connection is closed and the
        ' same error is rethrown.
        If AppendErrNo <> 0 AndAlso AppendErrNo <> &H80040E3F Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Resume Next must be switched off first. Otherwise Err.Raise would itself be
            ' swallowed and execution would fall through into the branches below.
            On Error GoTo 0
            ' Cleanup runs before the raise, so this procedure no longer holds the file open when
            ' the caller sees the error.
            Err.Raise(AppendErrNo, AppendErrSrc, AppendErrDesc)
        End If

        ' Creating the table doubles as the existence test. Only this error number leads to the
        ' upgrade path. Any other error is raised to the caller above; no error falls to the Else
        ' branch, which treats the table as newly created.
        If AppendErrNo = &H80040E3F Then ' Table is existed , check to add new field

            ' The unappended definition is discarded. From here the existing table is read and
            ' altered directly through Cat.Tables("PIRECORD").
            tbl = Nothing
            ' FF1 is a flag set to HAVE when the searched name is found. It is reset to empty
            ' around each check so one check's result never carries into the next.
            FF1 = ""
            ' Each check scans the live column list of the file and does not stop at a match, so
            ' it always visits every column.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "BATCH" Then FF1 = "HAVE"
            Next

            ' Only BATCH is looked for; its presence is taken to mean ACODR and INSUR are there
            ' too. The three columns are added together or not at all.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Each added column gets Jet's allow zero length property set to -1, which is True
                ' in COM, so empty strings can be stored. Errors from any of these calls are
                ' swallowed.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:allow zero length").Value = -1   '31/07/2007
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)      ' S800 mail change
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "OTRODR" Then FF1 = "HAVE"
            Next

            ' Appended columns go to the end of the existing table, after whatever columns the
            ' file already had.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("OTRODR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "INDT2" Then FF1 = "HAVE"
            Next

            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("PIRECORD").Columns("INDT2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "ADDR2" Then FF1 = "HAVE"
            Next

            ' The presence of ADDR2 alone decides whether both ADDR2 and LCADC are added.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "DESC" Then FF1 = "HAVE"
            Next

            ' DESC alone is tested, and it decides whether the four columns DESC to DESF are added
            ' as one group.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("DESC", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESC").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("DESD", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESD").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("DESE", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESE").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("DESF", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESF").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""


            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "CMISPCNT" Then FF1 = "HAVE"      ' 04/2014
            Next

            ' CMISPCNT alone is tested; when it is absent, CMISAMT is added along with it.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)        ' 04/2014
                Cat.Tables("PIRECORD").Columns("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1   ' 04/2014
                Cat.Tables("PIRECORD").Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)        ' 04/2014
                Cat.Tables("PIRECORD").Columns("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1   ' 04/2014
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "INSPECTER" Then FF1 = "HAVE"      ' 07/2014
            Next

            ' INSPECTER alone is tested; when it is absent, SHIPPING and SHIPOUTDATE are added
            ' along with it.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)        ' 07/2014
                Cat.Tables("PIRECORD").Columns("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1   ' 07/2014
                Cat.Tables("PIRECORD").Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)        ' 07/2014
                Cat.Tables("PIRECORD").Columns("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1   ' 07/2014
                Cat.Tables("PIRECORD").Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)        ' 07/2014
                Cat.Tables("PIRECORD").Columns("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1   ' 07/2014
            End If

            FF1 = ""

            FF1 = ""
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "PK01" Then FF1 = "HAVE"
            Next

            ' Only PK01 is tested. When it is present, all twenty columns PK01 to PK20 are
            ' deleted.
            If FF1 = "HAVE" Then
                ' A delete for a name the table does not have fails silently under Resume Next,
                ' and the next delete still runs.
                Cat.Tables("PIRECORD").Columns.Delete("PK01")
                Cat.Tables("PIRECORD").Columns.Delete("PK02")
                Cat.Tables("PIRECORD").Columns.Delete("PK03")
                Cat.Tables("PIRECORD").Columns.Delete("PK04")
                Cat.Tables("PIRECORD").Columns.Delete("PK05")
                Cat.Tables("PIRECORD").Columns.Delete("PK06")
                Cat.Tables("PIRECORD").Columns.Delete("PK07")
                Cat.Tables("PIRECORD").Columns.Delete("PK08")
                Cat.Tables("PIRECORD").Columns.Delete("PK09")
                Cat.Tables("PIRECORD").Columns.Delete("PK10")
                Cat.Tables("PIRECORD").Columns.Delete("PK11")
                Cat.Tables("PIRECORD").Columns.Delete("PK12")
                Cat.Tables("PIRECORD").Columns.Delete("PK13")
                Cat.Tables("PIRECORD").Columns.Delete("PK14")
                Cat.Tables("PIRECORD").Columns.Delete("PK15")
                Cat.Tables("PIRECORD").Columns.Delete("PK16")
                Cat.Tables("PIRECORD").Columns.Delete("PK17")
                Cat.Tables("PIRECORD").Columns.Delete("PK18")
                Cat.Tables("PIRECORD").Columns.Delete("PK19")
                Cat.Tables("PIRECORD").Columns.Delete("PK20")
            End If

            FF1 = ""

            FF1 = ""
            ' Indexes are matched by name only. An existing index called PINUMBER is kept whatever
            ' its columns, and a missing one is rebuilt with the same two columns as the create
            ' path.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Indexes.Count - 1
                If Cat.Tables("PIRECORD").Indexes(I).Name = "PINUMBER" Then FF1 = "HAVE"
            Next

            If FF1 <> "HAVE" Then
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 0)   ' for multi, seperating using batch
                End With
                ' This index needs the BATCH column, which was added above if it was missing. A
                ' failed append here is swallowed and leaves the table without the index.
                Cat.Tables("PIRECORD").Indexes.Append(indx0)
            End If

            FF1 = ""

            ' PimoreChange is set only on this path: Y when the existing SHMK1 column has a length
            ' of 20, and N for any other size, such as the 30 this procedure's own definition
            ' gives. The new-table path leaves PimoreChange unchanged.
            If Cat.Tables("PIRECORD").Columns("SHMK1").DefinedSize = 20 Then
                PimoreChange = "Y"
            Else
                PimoreChange = "N"
            End If

            ' The upgraded file is released here, and FirstOPenFile is not called for it.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            ' Reached only when the append returned no error, so the table has just been created
            ' with the full column list, nullable columns and the PINUMBER index.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Called after CatConn has been closed and released, so FirstOPenFile does not share
            ' this procedure's catalog connection.
            FirstOPenFile()
        End If

    End Sub

End Module
