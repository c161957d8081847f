' Makes sure the database file CSTMLIST.MDB and its CSTMLIST table exist. AdoCstmList creates the
' password-protected Jet file when it is missing. It then opens the file through the module-level
' Cat and CatConn objects and tries to append a newly built table definition. If the append fails
' with the code it tests, it only reads the stored width of SHMK1 into CslistChange and returns.
' Otherwise it closes the connection, rethrows any other recorded error, and calls FirstOPenFile
' after a clean append.
Partial Module ExpTableStru

    ''' <summary>
    ''' Takes no parameters and returns nothing; it works through module-level variables, and its
    ''' visible results are the file on disk, the table in it and, for an existing table,
    ''' CslistChange.
    ''' </summary>
    Public Sub AdoCstmList()
        ' OCstmDir is joined directly to the file name, so it has to end with a path separator;
        ' DbsName and TblName are module-level and stay set after this method returns.
        DbsName = OCstmDir & "CSTMLIST.MDB"
        TblName = "CSTMLIST"

        ' Dir returns an empty string when no file matches the path, so creation runs only for a
        ' missing file; an existing file is never recreated or overwritten.
        If Trim(Dir(DbsName)) = "" Then
            ' Catalog.Create builds a new empty Jet database protected by PSWD; the open string
            ' below uses the same password, so both must agree or the later open fails.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves its own connection open on the catalog; it is closed here so the new
            ' file is released before the second, separate connection opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
        End If

        ' A fresh catalog is bound to an explicitly opened ADODB connection so that connection can
        ' be closed by name on each exit below.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        ' This open comes before Resume Next, so a wrong password or unreadable file raises
        ' straight to the caller with Cat and CatConn still assigned.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, failures in the column, index and table appends do not raise; they stay in
        ' Err and are examined only after Cat.Tables.Append.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            ' Setting ParentCatalog before the columns are appended ties the definition to this
            ' provider, which lets provider-specific column properties such as Attributes be set
            ' in the loop below.
            .ParentCatalog = Cat '將資料表連線到目前的資料庫
            .Name = TblName '定義資料表名稱

            ' Columns take their ordinal positions in append order, and the nullable loop below
            ' walks them by position, so any column appended before that loop is covered;
            ' adVarWChar sizes are maximum character counts.
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 14) '輸入帳號
            .Columns.Append("NAMEA", ADOX.DataTypeEnum.adVarWChar, 30) '客戶名稱
            .Columns.Append("NAMEB", ADOX.DataTypeEnum.adVarWChar, 30) '客戶名稱
            .Columns.Append("ADDA", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("ADDB", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("ADDC", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("ADDD", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30) '電話號碼
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30) '電話號碼
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20) '傳真號碼
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20) '傳真號碼
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40) '電子郵件
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40) '電子郵件
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 20) '國別
            .Columns.Append("TERM", ADOX.DataTypeEnum.adVarWChar, 30) '付款方式
            ' FRT and PRFT are the only floating-point columns, and SDTE below is the only date
            ' column.
            .Columns.Append("FRT", ADOX.DataTypeEnum.adDouble, 7) '運費
            .Columns.Append("PRFT", ADOX.DataTypeEnum.adDouble, 7) '利潤量
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 30) '等級*
            .Columns.Append("SDTE", ADOX.DataTypeEnum.adDate, 10)
            ' SHMK1 to SHMK10 are built 30 characters wide; the existing-table branch compares
            ' SHMK1's stored width with 20, so a table created by this method reads as 30 there.
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 30) '買方註記*
            ' BOSS and the OPERA, OPERB and OPERC groups each have a name column followed by TEL
            ' and CEL columns, all 30 characters.
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSSTEL", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("BOSSCEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERATEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話
            .Columns.Append("OPERACEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話
            .Columns.Append("OPERB", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERBTEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話
            .Columns.Append("OPERBCEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話
            .Columns.Append("OPERC", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERCTEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話
            .Columns.Append("OPERCCEL", ADOX.DataTypeEnum.adVarWChar, 30) '電話


            ' CODE has the same 14-character width as SNME.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14) '業務代號

            ' Thirty RMK columns and, from OTMK01, thirty OTMK columns all share a 75-character
            ' width.
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("OTMK30", ADOX.DataTypeEnum.adVarWChar, 75)
            ' The OT-prefixed columns repeat the name, address, phone, fax and e-mail columns
            ' above with the same widths: 30, 30, 30, 20 and 40.
            .Columns.Append("OTNAMEA", ADOX.DataTypeEnum.adVarWChar, 30) '客戶名稱
            .Columns.Append("OTNAMEB", ADOX.DataTypeEnum.adVarWChar, 30) '客戶名稱
            .Columns.Append("OTADDA", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("OTADDB", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("OTADDC", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("OTADDD", ADOX.DataTypeEnum.adVarWChar, 30) '地址
            .Columns.Append("OTTEL1", ADOX.DataTypeEnum.adVarWChar, 30) '電話號碼
            .Columns.Append("OTTEL2", ADOX.DataTypeEnum.adVarWChar, 30) '電話號碼
            .Columns.Append("OTFAX1", ADOX.DataTypeEnum.adVarWChar, 20) '傳真號碼
            .Columns.Append("OTFAX2", ADOX.DataTypeEnum.adVarWChar, 20) '傳真號碼
            .Columns.Append("OTEMAIL1", ADOX.DataTypeEnum.adVarWChar, 40) '電子郵件
            .Columns.Append("OTEMAIL2", ADOX.DataTypeEnum.adVarWChar, 40) '電子郵件
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10) '統一編號
            .Columns.Append("ADDE", ADOX.DataTypeEnum.adVarWChar, 30) ' 地址
            .Columns.Append("ADDF", ADOX.DataTypeEnum.adVarWChar, 30) ' 地址
            '發票專用
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            ' SDMK1 through SDMK10 are ten 20-character columns.
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20) '註記1
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20) '註記1

            '報價單條款
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            ' Counting OLN11 above, the numbering runs from 11 to 50, giving 40 columns of 80
            ' characters.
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

            '交易條件
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
            ' Counting TERM1 above, there are ten TERM columns of 80 characters, separate from the
            ' single 30-character TERM column defined earlier.
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)

            ' WEB1 and WEB2, at 100 characters, are the widest text columns in the table.
            .Columns.Append("WEB1", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("WEB2", ADOX.DataTypeEnum.adVarWChar, 100)

            ' QDLR holds at most 3 characters and CFTCBM a single character.
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3) '幣別
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1) '通關軟體*


            ' Runs after every column is appended and before the table is added, so each column is
            ' created nullable and inserts may leave any field empty; assigning Attributes
            ' replaces the whole flag set rather than adding to it.
            For j = 0 To tbl.Columns.Count - 1
                .Columns.Item(j).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Indexes.Append with a name and a column creates a single-column index named after
            ' its column; none of the four is unique or primary, so duplicate SNME values are
            ' accepted.
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAMEA", "NAMEA")
            .Indexes.Append("CNTY", "CNTY")
            .Indexes.Append("TEL1", "TEL1")
        End With

        ' Only this call writes the definition into the file; until here the table, columns and
        ' indexes exist only in memory.
        Cat.Tables.Append(tbl) '將資料表附加到目前的資料庫
        ' Err.Number is compared with this single code; any other value, zero included, goes to
        ' the Else branch.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped unused because the stored table is read from the
            ' catalog instead.
            tbl = Nothing
            ' Example: an existing table whose SHMK1 was defined with 20 characters sets
            ' CslistChange to "Y"; one defined with 30, as this method builds it, sets "N". The
            ' literal "CSTMLIST" matches TblName.
            If Cat.Tables("CSTMLIST").Columns("SHMK1").DefinedSize = 20 Then CslistChange = "Y" Else CslistChange = "N"
            ' The connection is closed before leaving so this method does not keep the file open.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Exit Sub skips FirstOPenFile, so an existing table is neither rebuilt nor altered
            ' here.
            Exit Sub
        Else
            ' This branch is reached whenever the append did not report the existing-table error.
            ' That includes a newly created table and any other error code; another error is
            ' raised to the caller after the connection is closed. CslistChange is left
            ' at its previous value here.
            Dim appendErr As Exception = Err.GetException()
            tbl = Nothing
            ' Cleanup runs before any rethrow so a failed append does not leave the file open or
            ' the shared objects assigned.
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
            ' Turns error suppression off so the Throw and any failure inside FirstOPenFile
            ' propagate normally.
            On Error GoTo 0
            ' appendErr is Nothing when no error was recorded since Resume Next was enabled, which
            ' is the path where the new table was added.
            If appendErr IsNot Nothing Then Throw appendErr
            ' Runs only when no error was recorded, so it never runs for a file whose table
            ' already existed or after a failed append.
            FirstOPenFile()
        End If
    End Sub

End Module
