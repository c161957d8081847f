' Creates a new password-protected Jet database file named from PKNO under C:\PIPKGS and builds
' two tables in it with ADOX: PIRECORD for the header fields and TABLE1 for the item rows. Any
' existing file with that name is deleted first, so each call starts from an empty database. The
' work shares module-level state (DbsName, strConn, PSWD, Cat, CatConn, tbl and the index
' variables), so the steps must run in order: create the file and release it, open a connection,
' define and append PIRECORD, close, call FirstOPenFile, reopen, define and append TABLE1, close,
' then set DbsNameA and call FirstOPenFileA.
Imports ADOX

Partial Module ExpBrarorexA
    ''' <summary>
    ''' Takes no arguments; reads PKNO and PSWD and overwrites the module-level database, catalog
    ''' and table variables, leaving Cat, CatConn and tbl set to Nothing at each hand-off point.
    ''' </summary>
    Public Sub CreatePiPkgsFile()
        ' Shared counter for the two loops that mark every column nullable, one for each table.
        Dim i As Integer = 0

        '新建資料庫檔
        DbsName = "C:\PIPKGS\" & PKNO & ".MDB"
        TblName = "PIRECORD"
        ' Dir returns the matching file name when the file exists and an empty string when it does
        ' not, so an empty result means there is no file to replace.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' Creating the file with the Jet OLEDB:Database Password property sets that password
            ' on the new database. Every later open must pass the same PSWD, as the opens further
            ' down do.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                     "Data Source=" & DbsName & ";" &
                     "Jet OLEDB:Database Password=" & PSWD & ";"
            ' A fresh Catalog is used only to create the file. Its connection is closed right
            ' after so the new file can be opened again through CatConn.
            Cat = New ADOX.Catalog
            ' Create builds the empty .MDB file and leaves the catalog holding an open connection
            ' to it.
            Cat.Create(strConn)
            ' Closing the catalog's connection after Create lets the file go before it is opened
            ' again below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            ' Releasing the catalog here means the next block starts with a new Catalog bound to
            ' its own connection.
            Cat = Nothing
        Else
            ' Catalog.Create raises an error if the target file already exists, so the old file is
            ' deleted first. Any data in it is lost, and Kill raises an error if the file is
            ' locked by another open connection.
            Kill("C:\PIPKGS\" & PKNO & ".MDB")
            ' From here on this branch repeats the create-and-release steps of the branch above,
            ' so both paths leave an empty, password-protected file at DbsName.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & DbsName & ";" &
                        "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        '新建資料表
        Cat = New ADOX.Catalog
        ' A separate ADODB.Connection is opened and handed to the catalog so it can be closed
        ' explicitly once the table has been appended.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                "data source=" & DbsName & ";" &
                                "Jet OLEDB:Database Password=" & PSWD & ";")

        ' Every table and index change below goes through this connection until it is closed after
        ' Cat.Tables.Append.
        Cat.ActiveConnection = CatConn
        ' The table is built in memory first. Nothing is written to the file until the table is
        ' appended to Cat.Tables.
        tbl = New ADOX.Table
        With tbl
            ' Binding the table to the open catalog before defining columns ties the new
            ' definition to this database's provider.
            .ParentCatalog = Cat
            ' The table name comes from TblName, which was set to PIRECORD above.
            .Name = TblName
            ' adVarWChar becomes a Jet text column whose size counts characters, so a longer value
            ' is rejected on insert rather than truncated.
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", DataTypeEnum.adVarWChar, 14)
            ' DATE is a text column here, not a date type, and DATE is a reserved word in Jet SQL,
            ' so queries must bracket it as [DATE].
            .Columns.Append("DATE", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CUSTOMER", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("TLE", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ADDRESS", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("COUNTRY", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("TERMS", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HEAD", DataTypeEnum.adVarWChar, 80)

            ' For adDouble columns the size argument does not set a digit count. Jet stores these
            ' as fixed-size floating-point fields, so the numbers given here only record an
            ' intended width.
            .Columns.Append("RATE", DataTypeEnum.adDouble, 7)     '匯率
            .Columns.Append("QRAT", DataTypeEnum.adDouble, 7)     '折讓率
            .Columns.Append("QPFT", DataTypeEnum.adDouble, 7)     '支出款折讓率
            ' Currency-code style fields such as QDLR are limited to three characters.
            .Columns.Append("QDLR", DataTypeEnum.adVarWChar, 3)  '美元
            ' Single-character text columns such as QCAC and the flag columns below hold
            ' one-letter codes. Any longer value fails on insert.
            .Columns.Append("QCAC", DataTypeEnum.adVarWChar, 1)   '幣值計算方式
            .Columns.Append("FREIGHT", DataTypeEnum.adDouble, 7)    '國外運費
            .Columns.Append("AM", DataTypeEnum.adVarWChar, 1)         'AMOUNT空白或＊
            .Columns.Append("MRP", DataTypeEnum.adVarWChar, 1)          'Y
            ' TYPE is also a word Jet SQL treats specially, so bracketing it in queries avoids
            ' parse errors.
            .Columns.Append("TYPE", DataTypeEnum.adVarWChar, 3)         '客戶別：001
            .Columns.Append("MAKER", DataTypeEnum.adVarWChar, 15)      '製單者：01
            .Columns.Append("KEYIN", DataTypeEnum.adVarWChar, 15)      '輸入者：CL-1
            .Columns.Append("PUMRK", DataTypeEnum.adVarWChar, 1)    '?:Y
            .Columns.Append("SHMK", DataTypeEnum.adVarWChar, 1)       'A:Y
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)      '存倉:N
            .Columns.Append("OTMKA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", DataTypeEnum.adVarWChar, 14) '轉訂單號碼
            ' The four adDate columns hold real date values, unlike the text DATE column above.
            ' Their size argument plays no part in storage.
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10) '訂單日期
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10) '交貨日期
            .Columns.Append("NODRDTE", DataTypeEnum.adDate, 10) '訂單日期' 9/3/2004
            .Columns.Append("NDELDTE", DataTypeEnum.adDate, 10) '交貨日期' 9/3/2004
            '10/ 27/ 97 新增
            .Columns.Append("TERM1", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", DataTypeEnum.adVarWChar, 80)
            '10/ 27/ 97 新增
            .Columns.Append("SHMK1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK3", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK4", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK5", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK6", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK7", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK8", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK9", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK10", DataTypeEnum.adVarWChar, 20)
            '3/ 22/ 2000 新增
            .Columns.Append("SDMK1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK2", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK3", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK4", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK5", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK6", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK7", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK8", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK9", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK10", DataTypeEnum.adVarWChar, 15)
            '10/ 27/ 97 新增
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK11", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK12", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK13", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK14", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK15", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK16", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK17", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK18", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("PK19", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)

            .Columns.Append("PK20", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)

            ' OLN11 to OLN50 add forty 80-character text columns. Jet allows at most 255 fields
            ' per table, and PIRECORD ends with 217 columns, so any new columns must stay within
            ' that limit.
            .Columns.Append("OLN11", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN21", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN31", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", DataTypeEnum.adVarWChar, 80)
            '10/ 29/ 97 新增
            .Columns.Append("FOBA", DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPN1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPNA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDE1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDEA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA6", DataTypeEnum.adDouble, 9)
            .Columns.Append("FOBI", DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPI1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPIA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDI1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDIA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", DataTypeEnum.adDouble, 9)
            .Columns.Append("LSTRM", DataTypeEnum.adVarWChar, 62)
            ' UDLR is a separate 18-character field and has no width link to the three-character
            ' QDLR.
            .Columns.Append("UDLR", DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("SHPRT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TRSPT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESTN", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", DataTypeEnum.adVarWChar, 80)
            '2/ 18/ 99 新增
            .Columns.Append("LCID", DataTypeEnum.adVarWChar, 55)
            ' 2/15/2003
            .Columns.Append("LCOPDT", DataTypeEnum.adVarWChar, 51)
            .Columns.Append("LCBK", DataTypeEnum.adVarWChar, 55)
            '10/ 27/ 97 新增
            .Columns.Append("LIDMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INT11", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT12", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT13", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT14", DataTypeEnum.adVarWChar, 80)
            ' BLNBR, INNBR and the PK/WT pairs below are plain text. PKCBC and PKINV each pair
            ' with a three-character WT code.
            .Columns.Append("BLNBR", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("INNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKGS1", DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKINV", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTINV", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKNOS", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("LCNO", DataTypeEnum.adVarWChar, 25)
            .Columns.Append("BCTRM", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BCTM1", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BCTM2", DataTypeEnum.adVarWChar, 40)
            ' BATCH here is two-character text, while TABLE1 defines BATCH as a Double. Code that
            ' copies between the two tables must convert the value.
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            '3/ 17/ 2000新增
            .Columns.Append("ACODR", DataTypeEnum.adVarWChar, 14)
            '3/ 26/ 99 新增
            .Columns.Append("INSUR", DataTypeEnum.adDouble, 8)
            '8/ 10/ 2004 新增
            .Columns.Append("OTRODR", DataTypeEnum.adVarWChar, 14)
            ' Runs after the last Columns.Append so that every column, including OTRODR, accepts
            ' nulls. A column added after this loop would keep the default attributes and could
            ' not be left empty.
            For i = 0 To (tbl.Columns.Count - 1)
                ' The attribute is assigned, not OR-ed in, so any other attribute bits on a column
                ' are replaced by adColNullable alone.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' ADOX Indexes.Append takes the index name and then the column name. Here both are
            ' PINUMBER, and the index is not unique, so duplicate PI numbers are allowed.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            ' Index on TLE, the 14-character text column near the top of the table, built the same
            ' non-unique way.
            .Indexes.Append("TLE", "TLE")
            ' ODRDTE is a date column, so this index orders by date value, not by text.
            .Indexes.Append("ODRDTE", "ODRDTE")

        End With

        ' This is the step that writes PIRECORD, its columns and its four indexes into the file.
        ' All definitions must be complete before it runs, because later changes to tbl would not
        ' be saved.
        Cat.Tables.Append(tbl)
        tbl = Nothing
        ' Closing the connection releases the file before FirstOPenFile runs and before the
        ' catalog is reopened for the second table.
        CatConn.Close()
        CatConn = Nothing
        ' Cat, CatConn and tbl are all Nothing at this point, so the block below must create them
        ' again before use.
        Cat = Nothing
        '製造標準Module檔
        FirstOPenFile()
        ' A new catalog and connection are built from the same DbsName and PSWD, so TABLE1 goes
        ' into the same file as PIRECORD.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                "data source=" & DbsName & ";" &
                                "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' TABLE1's name is kept in TblNameA, separate from TblName, so both table names stay
        ' available after this routine.
        TblNameA = "TABLE1"
        tbl = New ADOX.Table
        ' TABLE1 follows the same steps as PIRECORD: bind to the catalog, append columns, mark all
        ' nullable, add indexes, then append to the catalog.
        With tbl
            .ParentCatalog = Cat
            .Name = TblNameA
            ' ITMREC and CSREC are Doubles, yet both get their own indexes below, so lookups by
            ' record number use those indexes.
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)  '已加長
            ' NBR is indexed below but not marked unique, so the database itself does not stop two
            ' rows sharing an NBR value.
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)  '改成不重複之意
            .Columns.Append("CODENBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CBCNBR", DataTypeEnum.adVarWChar, 22)  '第三家編號
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)   '已加長
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CODEMDL", DataTypeEnum.adVarWChar, 15)
            ' DES1 to DES10, DESP1 to DESP10, DESE1 to DESE10 and DESC1 to DESC10 are four
            ' parallel sets of ten 30-character lines. Code that fills them by index has to stay
            ' within 1 to 10.
            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", DataTypeEnum.adVarWChar, 30)
            '2/ 18/ 99 新增
            .Columns.Append("DESE1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC10", DataTypeEnum.adVarWChar, 30)
            ' BRCN is a Double and gets its own index at the end of the table definition.
            .Columns.Append("BRCN", DataTypeEnum.adDouble, 4)
            '10/21/97新增
            .Columns.Append("BTL1", DataTypeEnum.adVarWChar, 90)
            .Columns.Append("BTL2", DataTypeEnum.adVarWChar, 90)
            .Columns.Append("ORCN", DataTypeEnum.adDouble, 4)
            .Columns.Append("OTL1", DataTypeEnum.adVarWChar, 90)
            .Columns.Append("OTL2", DataTypeEnum.adVarWChar, 90)
            .Columns.Append("CCDE", DataTypeEnum.adVarWChar, 17)
            .Columns.Append("FBND", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSCODE", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("SRCN", DataTypeEnum.adDouble, 4)
            ' QTY, ODRQ, STK, PSTKQ and the other quantity and weight columns are Doubles, so
            ' fractional quantities are stored as given.
            .Columns.Append("QTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("ODRQ", DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", DataTypeEnum.adDouble, 7)
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", DataTypeEnum.adVarWChar, 3)
            ' The unit-price and cost columns that follow are all Doubles with no fixed decimal
            ' places. Any rounding must be done by the code that writes them.
            .Columns.Append("OUP", DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", DataTypeEnum.adDouble, 10)
            .Columns.Append("UPCBC", DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", DataTypeEnum.adDouble, 10)
            .Columns.Append("UPOTR", DataTypeEnum.adDouble, 10)
            .Columns.Append("UPUDR", DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", DataTypeEnum.adDouble, 10)
            ' FCTY, eight characters wide, leads the composite FCTY index below.
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22) ' 3/25/2002加長
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 7)
            .Columns.Append("MEA", DataTypeEnum.adDouble, 8)
            .Columns.Append("MEMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", DataTypeEnum.adDouble, 7)
            ' BATCH is numeric in this table but text in PIRECORD, so values moving between them
            ' need conversion.
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 2)
            '9/9/96新增
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            ' PINO has the same 14-character width as PIRECORD's PINUMBER, so a PI number that
            ' fits one fits the other.
            .Columns.Append("PINO", DataTypeEnum.adVarWChar, 14)
            '10/21/97新增
            .Columns.Append("STKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", DataTypeEnum.adVarWChar, 1)
            ' Twenty BQ/PK/DT triples follow, one Double, one text column sized by
            ' MOUSEEVENTF_RIGHTUP and one date for each of slots 01 to 20. Code that loops over
            ' them has to keep the three columns of a slot together.
            .Columns.Append("BQ01", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT01", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ02", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT02", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ03", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT03", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ04", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT04", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ05", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT05", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ06", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT06", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ07", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT07", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ08", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT08", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ09", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT09", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ10", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT10", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ11", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK11", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT11", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ12", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK12", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT12", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ13", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK13", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT13", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ14", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK14", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT14", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ15", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK15", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT15", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ16", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK16", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT16", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ17", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK17", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT17", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ18", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK18", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT18", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ19", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK19", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT19", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ20", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK20", DataTypeEnum.adVarWChar, MOUSEEVENTF_RIGHTUP)
            .Columns.Append("DT20", DataTypeEnum.adDate, 10)
            ' OPICST sits after the slot columns. Code that reads columns by position rather than
            ' by name would shift if columns were inserted before it.
            .Columns.Append("OPICST", DataTypeEnum.adDouble, 10)
            '11/12/99新增
            .Columns.Append("PPINO", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("UPBRANCH", DataTypeEnum.adDouble, 7)
            '10/31/01新增
            .Columns.Append("CRUSD", DataTypeEnum.adDouble, 7)
            '09/19/2003新增
            .Columns.Append("INREC", DataTypeEnum.adDouble, 5)     '增加欄位
            ' OTQTY is the last column appended, and the nullable loop below must stay after it.
            .Columns.Append("OTQTY", DataTypeEnum.adDouble, 7)

            ' As with PIRECORD, every TABLE1 column is made nullable here. A column appended after
            ' this loop would keep the default attributes and could not be left empty.
            For i = 0 To (tbl.Columns.Count - 1)
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Create Index.First, declare index variable.'
            indx0 = New ADOX.Index '建立Index變數
            ' Each index built with an Index object keeps the ADOX defaults, so it is neither
            ' unique nor a primary key, and duplicates are allowed.
            With indx0
                ' The index name matches its column name. Code that picks an index by name, for
                ' example with Recordset.Index, depends on these exact names.
                .Name = "ITMREC"  '命名此筆Index
                ' Append column to new index.'
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar)
            End With
            ' Appending the index to tbl only records it in memory. It is created in the file when
            ' the table itself is appended to the catalog.
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index '建立Index變數
            With indx1
                ' The NBR index allows fast lookup by NBR but does not enforce one row per NBR.
                .Name = "NBR"  '命名此筆Index name to index.'
                ' Append column to new index.'
                .Columns.Append("NBR", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index '建立Index變數
            With indx2
                .Name = "OURNBR"  '命名此筆Index name to index.'
                ' Append column to new index.'
                .Columns.Append("OURNBR", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx2)
            ' Index on CSREC, built the same non-unique way as the ITMREC index.
            indx3 = New ADOX.Index '建立Index變數
            With indx3
                .Name = "CSREC"  '命名此筆Index name to index.'
                ' Append column to new index.'
                .Columns.Append("CSREC", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index '建立Index變數
            With indx4
                ' FCTY is a two-column index, so rows are ordered by FCTY first and by ITMREC
                ' within each factory.
                .Name = "FCTY"  '命名此筆Index name to index.'
                ' Append column to new index.'
                .Columns.Append("FCTY", DataTypeEnum.adVarWChar)
                ' The order of the two appends sets the key order. Swapping them would sort by
                ' ITMREC first.
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar)
            End With
            ' FCTY is the only index on TABLE1 with more than one column.
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index '建立Index變數
            With indx5
                .Name = "BRCN"  '命名此筆Index name to index.'
                ' Append column to new index.'
                .Columns.Append("BRCN", DataTypeEnum.adVarWChar)
            End With
            ' BRCN is the last of the six TABLE1 indexes. All six must be appended before the
            ' table is added to the catalog.
            tbl.Indexes.Append(indx5)
        End With
        ' This call writes TABLE1 with its 169 columns and six indexes into the same file as
        ' PIRECORD.
        Cat.Tables.Append(tbl)
        tbl = Nothing
        ' Closing the connection releases the file before FirstOPenFileA runs.
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        ' DbsNameA is set just before FirstOPenFileA runs, so it holds the path of the file that
        ' was just built.
        DbsNameA = DbsName
        ' This call runs only after both tables exist in the file and every connection made here
        ' has been closed.
        FirstOPenFileA()
    End Sub


End Module
