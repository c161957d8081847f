' Makes sure a password-protected Jet database file and its PIRECORD table exist with the expected
' columns and a two-column index. If the file is missing it creates it, and if the table is
' already there it brings the table up to date. PkMoreFile picks the file path from TODBS and
' PkDir and creates an empty database when Dir finds no file. It then opens an ADOX catalog over
' an ADODB connection and tries to append a fully defined table. The result of that append, read
' from Err under On Error Resume Next, decides what happens next: an existing table gets missing
' columns and the index added, old PK columns removed and PkMoreChange set, while any other result
' releases the objects and calls FirstOPenFile. All work goes through module-level state, so
' TODBS, PkDir and PSWD must be set before the call.
Partial Module ExpBrarorexA

    ''' <summary>
    ''' Takes no arguments and returns nothing; its effects are the file on disk, the PkMoreChange
    ''' flag and the call to FirstOPenFile. PkMoreChange is assigned only on the upgrade path, so
    ''' after a fresh create it keeps whatever value it had before the call.
    ''' </summary>
    Public Sub PkMoreFile()
        ' Only the exact value "TEMP" selects the fixed path; every other value of TODBS builds
        ' the path from PkDir.
        If TODBS = "TEMP" Then
            DbsName = "C:\TOPEXP\PKMORE.MDB"
        Else
            ' PkDir is joined with no separator added, so it must already end with a backslash;
            ' for example PkDir "D:\DATA\" gives "D:\DATA\PKMORE.MDB", while "D:\DATA" would give
            ' "D:\DATAPKMORE.MDB".
            DbsName = PkDir & "PKMORE.MDB"
        End If
        ' The new table is named from TblName, but the upgrade path below reaches it by the
        ' literal "PIRECORD", so the two names must stay the same.
        TblName = "PIRECORD"
        ' Dir returns an empty string when no file matches the path, so this block runs only when
        ' the database file is missing.
        If Trim(Dir(DbsName)) = "" Then '檢查資料庫檔是否存在
            ' The password from PSWD is used both here and in the open string below, so the file
            ' created here can be opened again with it.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";" '建檔串
            Cat = New ADOX.Catalog
            ' Catalog.Create writes the empty database file and leaves a connection open on it.
            Cat.Create(strConn)
            ' That connection is closed and the catalog dropped so the new file is released before
            ' it is opened again below; ActiveConnection is typed as Object, hence the CType.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing '建立資料庫
        End If 'over If Trim(Dir(DbsName)) = "" Then '檢查資料庫檔是否存在
        ' A fresh catalog is bound to an explicitly opened ADODB connection, so CatConn can be
        ' closed by itself on both exit paths.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn '打開資料庫連接
        ' From here on a failing statement does not stop the routine: it is skipped and Err keeps
        ' its number. The check right after Cat.Tables.Append relies on this to tell a new table
        ' from an existing one, and the upgrade steps rely on it when a column or index they touch
        ' is absent.
        On Error Resume Next
        '建立表格&相應結構
        tbl = New ADOX.Table
        ' The whole definition (columns, nullability and index) is built on tbl in memory, and
        ' nothing reaches the file until Cat.Tables.Append.
        With tbl
            ' Setting ParentCatalog ties the table to the open catalog before columns are added,
            ' which gives access to provider-specific column properties before the append.
            .ParentCatalog = Cat
            .Name = TblName

            ' Text columns use adVarWChar, and the number is the maximum length in characters; for
            ' example PINUMBER holds at most 14 characters.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' DATE is a text column, while ODRDTE, DELDTE, NODRDTE, NDELDTE and SHIPOUTDATE are
            ' true date columns, so values in DATE compare and sort as strings.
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
            ' TERM1 to TERM10, SHMK1 to SHMK10 and SDMK1 to SDMK10 are numbered sets of ten, so a
            ' name built from a prefix and a number exists only for numbers 1 to 10.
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
            ' SHMK1 is defined here at 30 characters; the end of the upgrade path compares an
            ' existing table's SHMK1 size with 20 to set PkMoreChange.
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
            ' OLN11 to OLN50 form a run of 40 text columns of 80 characters each; a name built as
            ' "OLN" & n exists only for n from 11 to 50.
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
            ' BATCH is the second column of the PINUMBER index, so it must be in the table before
            ' the index is appended; in the upgrade path it is added in one group with ACODR and
            ' INSUR.
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("DESC", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESD", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESE", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESF", ADOX.DataTypeEnum.adVarWChar, 80)
            'TS_1070424_1
            .Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)
            'TS_1070424_1

            'TS_1070802_1
            .Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)
            ' In a new table SHIPOUTDATE goes through the nullable loop like every other column;
            ' in the upgrade path it is built as a Column object instead.
            .Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)
            'TS_1070802_1

            For I As Integer = 0 To .Columns.Count - 1
                ' Makes every field accept Null, so a row can be saved with only some fields
                ' filled. Fields appended in the upgrade path get the zero-length setting instead
                ' (SHIPOUTDATE is also appended as nullable) and are not passed through this loop.
                .Columns(I).Attributes = 2 'ADOX.ColumnAttributesEnum.adColNullable
            Next
            'TS_20130525_01
            'TS_20120203_2
            indx0 = New ADOX.Index
            ' The index is named PINUMBER like its first column and covers the pair PINUMBER,
            ' BATCH. Unique and PrimaryKey keep their ADOX default of False, so several rows may
            ' share the same pair.
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
                .Columns.Append("BATCH")
            End With
            .Indexes.Append(indx0)
        End With
        ' This append is the statement whose outcome chooses the path; if the table is already in
        ' the file, the append fails and nothing from tbl is written.
        Cat.Tables.Append(tbl)
        ' The existing comment reads this error number as the table already existing, and only
        ' that number takes the upgrade path. Any other outcome, including a successful append,
        ' goes on to the release steps and FirstOPenFile.
        If Err.Number = -2147217857 Then
            '檔案已經存在.就檢查欄位是不是完整.再改欄位內容
            tbl = Nothing
            ' FF1 is a found flag: it is cleared, set to "HAVE" when the scan meets the name, and
            ' cleared again after each block so one check cannot carry into the next.
            FF1 = ""
            ' Names are compared exactly as stored, and the loop does not stop at a match, so
            ' every column is walked.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "BATCH" Then
                    FF1 = "HAVE"
                End If
            Next I
            ' Only BATCH is looked for, but ACODR and INSUR are added with it, so BATCH stands for
            ' the group of three; a table that has BATCH but lacks ACODR does not get ACODR here.
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Setting allow zero length to -1 (True) lets a column store an empty string as
                ' well as Null; each appended column gets this setting right after its append.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_20091009_1
            FF1 = ""
            ' Same found-flag pattern, and here the single column OTRODR is both the check and the
            ' only column added.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "OTRODR" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("OTRODR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_20091009_1
            'TS_20100505_1
            FF1 = ""
            ' INDT2 is checked and added on its own, as a 30-character text column matching the
            ' new-table definition.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "INDT2" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("PIRECORD").Columns("INDT2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_20100505_1
            'TS_20100601_1
            FF1 = ""
            ' ADDR2 stands for the pair ADDR2 and LCADC; both are added when ADDR2 is missing.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "ADDR2" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_20100601_1
            'TS_20100601_2 尾嘜
            FF1 = ""
            ' DESC stands for the group DESC, DESD, DESE and DESF, four 80-character columns added
            ' together.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "DESC" Then
                    FF1 = "HAVE"
                End If
            Next I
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
            'TS_1070424_1
            FF1 = ""
            ' CMISPCNT stands for the pair CMISPCNT and CMISAMT, both doubles added together.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "CMISPCNT" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)
                Cat.Tables("PIRECORD").Columns("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("PIRECORD").Columns("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_1070424_1

            'TS_1070802_1
            FF1 = ""
            ' INSPECTER stands for the group INSPECTER, SHIPPING and SHIPOUTDATE.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "INSPECTER" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1
                ' SHIPOUTDATE is built as a Column object so its type and nullable attribute are
                ' set before the append; the name, type and size form of Append used elsewhere
                ' takes no attributes.
                Dim colShipOut As New ADOX.Column
                colShipOut.Name = "SHIPOUTDATE"
                colShipOut.Type = ADOX.DataTypeEnum.adDate
                colShipOut.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("PIRECORD").Columns.Append(colShipOut)
                Cat.Tables("PIRECORD").Columns("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            'TS_1070802_1
            FF1 = ""
            ' This check runs in reverse: a table that still has PK01 is treated as also having
            ' PK02 to PK20, and all twenty are deleted. Under Resume Next, any name that is absent
            ' is simply skipped.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(I).Name = "PK01" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 = "HAVE" Then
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
            ' Indexes are scanned the same way, and the index is recreated only when none is named
            ' PINUMBER; an existing index with that name is kept whatever its columns.
            For I As Integer = 0 To Cat.Tables("PIRECORD").Indexes.Count - 1
                If Cat.Tables("PIRECORD").Indexes(I).Name = "PINUMBER" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER")
                    .Columns.Append("BATCH")
                End With
                ' The index needs BATCH, which the first column block adds when missing, so this
                ' step must stay after the column blocks.
                Cat.Tables("PIRECORD").Indexes.Append(indx0)
            End If
            FF1 = ""
            ' New tables define SHMK1 at 30 characters, so a size of 20 marks an older layout; for
            ' example a table whose SHMK1 was created at 20 sets "Y", and one at 30 sets "N".
            If Cat.Tables("PIRECORD").Columns("SHMK1").DefinedSize = 20 Then
                PkMoreChange = "Y" '改個變數為Y
            Else
                PkMoreChange = "N" '改個變數為N
            End If
            ' Releases the connection and catalog; Exit Sub then skips FirstOPenFile, so that call
            ' never follows the upgrade path.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If
        ' Reached whenever the append did not fail with the already-exists number, as right after
        ' the table is created; the catalog and connection are released before FirstOPenFile runs.
        tbl = Nothing
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing

        ' Within this routine, FirstOPenFile is called only here, after the path that appends a
        ' new PIRECORD table.
        FirstOPenFile()

    End Sub
End Module
