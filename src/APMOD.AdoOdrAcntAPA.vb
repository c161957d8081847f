' Builds or upgrades the Access database APGROUP.MDB that holds the account table TABLE1. It makes
' sure an ACCOUNT folder and the password-protected MDB file exist, then opens the file through an
' ADOX catalog on a module-level ADODB connection. It defines the whole table with nullable
' columns and a set of indexes, and tries to append it. If the table is already there, it runs a
' small in-place upgrade instead. The module-level Cat, CatConn and tbl objects are closed and set
' to Nothing at the end of either branch, so each call opens its own connection.
Imports ADOX
Partial Module APMOD
    'Creating MDB Account Table
    Public Sub AdoOdrAcntAPA()
        ' Dir returns an empty string when no folder of that name exists, so the folder is created
        ' only once. The database file itself goes directly in OTemAcntDirAPA, not inside this
        ' ACCOUNT folder.
        If Trim(Dir(OTemAcntDirAPA & "ACCOUNT", FileAttribute.Directory)) = "" Then
            MkDir(OTemAcntDirAPA & "ACCOUNT")
        End If

        ' ExpTableStru carries the file path and table name, and later holds the index objects.
        ' The rest of this method reads its values back from these fields.
        ExpTableStru.DbsName = OTemAcntDirAPA & "APGROUP.MDB"
        ExpTableStru.TblName = "TABLE1"

        ' A new empty database is created only when the MDB file is not found. An existing file is
        ' never recreated, so its data survives every call.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The Jet provider gives a newly created database the password in this string. The
            ' reopen below uses the same PSWD value, so the two connection strings must stay in
            ' step or the open will fail.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            '開檔
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file. It is closed here
            ' before the file is opened again through CatConn.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' A fresh catalog is bound to an explicitly opened connection. This one path therefore
        ' serves both a file that was just created and one that already existed.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        Dim I As Double
        ' From here on any failing statement is skipped rather than stopping the method. A bad
        ' column or index definition therefore shows up only through the Err check after
        ' Tables.Append.
        On Error Resume Next
        ' The table object is built entirely in memory and touches the file only when it is
        ' appended to Cat.Tables below.
        tbl = New ADOX.Table
        '建立Table
        With tbl
            ' Setting ParentCatalog ties the new table to this catalog's provider before any
            ' columns are appended, so provider properties such as Attributes can be set on the
            ' columns.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Each Append takes a column name, an ADOX data type and a defined size. Text columns
            ' are adVarWChar and money or quantity values are adDouble.
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 14)
            ' The three order-related dates are typed adDate, so they sort and compare as dates
            ' rather than as text.
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", DataTypeEnum.adDate, 10)
            .Columns.Append("ODRAMT", DataTypeEnum.adDouble, 10) '原來是10
            .Columns.Append("NETAMT", DataTypeEnum.adDouble, 10)  '原來是10
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 5)  '原來沒有制定為5，因為長度是2
            .Columns.Append("DSCNTAMT", DataTypeEnum.adDouble, 10)  '原來沒有這欄
            .Columns.Append("ADVAMT", DataTypeEnum.adDouble, 10)  '原來是9
            .Columns.Append("ADVUSED", DataTypeEnum.adDouble, 10)                           ' 10 此欄已有　　　 8
            .Columns.Append("ADVREST", DataTypeEnum.adDouble, 10)                           ' 10 此欄已有　　　 9
            .Columns.Append("TARAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("TSHAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("PARAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("PSHAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("STAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("NDSHAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("PDCNTAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("PAIDAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("NOPAYAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            ' Three sets of cheque fields follow, each holding a number, an amount, a bank and an
            ' account: the A set, the plain set and the 2 set.
            .Columns.Append("CHKNBA", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("CHKAMA", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("CHKBNA", DataTypeEnum.adVarWChar, 12)  '原來沒有此欄
            .Columns.Append("CHKACNA", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("CHKNBR", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("CHKAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("CHKBNK", DataTypeEnum.adVarWChar, 12)  '原來沒有此欄
            .Columns.Append("CHKACNT", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("CHKNB2", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("CHKAM2", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("CHKBN2", DataTypeEnum.adVarWChar, 12)  '原來沒有此欄
            .Columns.Append("CHKACN2", DataTypeEnum.adVarWChar, 14)  '原來沒有此欄
            .Columns.Append("PPAIDAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("JPAIDAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("PNOPAYAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("TINVAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("TTAXAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("UNINVNBR", DataTypeEnum.adVarWChar, 15)  '原來沒有此欄
            .Columns.Append("UNINVAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("UNPCNT", DataTypeEnum.adDouble, 6)  '原來字型為1、型別為adsinglewhar
            .Columns.Append("UNTAXAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            .Columns.Append("UNNETAMT", DataTypeEnum.adDouble, 10)  '原來沒有此欄
            ' Two "in" and two "out" amounts each have a 10-character remark column beside them.
            ' TOTIN and TOTOUT follow as totals.
            .Columns.Append("OTINA", DataTypeEnum.adDouble, 10)
            .Columns.Append("INARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", DataTypeEnum.adDouble, 10)
            .Columns.Append("INBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", DataTypeEnum.adDouble, 10)                         '" 10 此欄已有　　　 10
            .Columns.Append("TOTOUT", DataTypeEnum.adDouble, 10)                        '"  10  10 此欄已有" 
            ' The marker columns are two-character text flags, not booleans, so code that reads
            ' them compares strings.
            .Columns.Append("PAIDMRK", DataTypeEnum.adVarWChar, 2)                        '" 1    2 
            .Columns.Append("TFRMRK", DataTypeEnum.adVarWChar, 2)                         '1     2
            .Columns.Append("SENDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", DataTypeEnum.adVarWChar, 2)
            '......................................................................
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            ' There are thirty remark lines, RMK01 to RMK30, each with room for up to 75
            ' characters.
            .Columns.Append("RMK01", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", DataTypeEnum.adVarWChar, 75)
            ' CHOS1 and CHOS2 are one-character text columns.
            .Columns.Append("CHOS1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TAXPCNT", DataTypeEnum.adDouble, 7)                                 '03/23/2004
            .Columns.Append("CDLR", DataTypeEnum.adVarWChar, 3)                                  '09/15/2006
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)                                 '09/15/2006
            '10/08/2013
            .Columns.Append("TAXMARK", DataTypeEnum.adVarWChar, 1)
            '02/01/2019
            .Columns.Append("ODRLANG", DataTypeEnum.adVarWChar, 2)
            '04/13/2020
            .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 4)
            ' Each UNINVAMTAR, ARDATEPOSI and WATER group pairs a 4-character field with a
            ' 12-character number field. Several of the indexes below combine these fields.
            .Columns.Append("UNINVAMTAR", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVAMTARFOUR", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", DataTypeEnum.adDate, 10)                                 '04/13/2020
            .Columns.Append("ARDATEPOSI", DataTypeEnum.adVarWChar, 4)                          '04/13/2020
            .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 12)                          '09/29/2023
            .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 4)                        '04/13/2020
            .Columns.Append("ARDATEP", DataTypeEnum.adDate, 10)
            '08/09/2019   20201112改回來
            .Columns.Append("ARDATEA", DataTypeEnum.adDate, 10)
            '08/09/2019
            .Columns.Append("NRNO", DataTypeEnum.adVarWChar, 20)
            '08/12/2019
            .Columns.Append("BANKAC", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("WATERFOUR", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 12)
            ' WATERITMREC is numeric like ITMREC and is indexed together with WATERNO below.
            .Columns.Append("WATERITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("WATERNO8", DataTypeEnum.adVarWChar, 8)

            For I = 0 To tbl.Columns.Count - 1
                ' Attributes is set with a plain assignment, so adColNullable replaces any
                ' attribute flags a column had before.
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                '欄位允許空白
            Next I
            '產生索引
            '***************
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            ' Each index is appended to tbl.Indexes as soon as it is filled. The table carries all
            ' of them when it reaches the catalog in one append.
            tbl.Indexes.Append(ExpTableStru.indx0)
            '***************
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
            '***************
            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)
            '***************
            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "CODE"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)
            '***************
            ExpTableStru.indx4 = New ADOX.Index
            ' In a composite index the column order sets the sort order. ARDATEW sorts by ARDATE
            ' first, and rows on the same date are then sorted by WATERNO.
            With ExpTableStru.indx4
                'DateTime 和  WaterNO
                .Name = "ARDATEW"                               '09/29/2023
                '04/13/2023
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)
            '***************
            ExpTableStru.indx5 = New ADOX.Index
            With ExpTableStru.indx5
                .Name = "DELDTE"
                '04/13/2023
                .Columns.Append("DELDTE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx5)
            '***************
            ExpTableStru.indx6 = New ADOX.Index
            With ExpTableStru.indx6
                ' CODEPINO sorts by CODE, then PINUMBER within each CODE, which suits lookups that
                ' give both values.
                .Name = "CODEPINO"
                '04/13/2023
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx6)
            '***************
            ExpTableStru.indx7 = New ADOX.Index
            With ExpTableStru.indx7
                ' ARDATEC orders rows by ARDATE, then ARDATEPOSI, then CODE. Two rows on the same
                ' date are therefore grouped by ARDATEPOSI before CODE.
                .Name = "ARDATEC"
                '04/13/2023
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx7)
            '******
            ExpTableStru.indx8 = New ADOX.Index
            With ExpTableStru.indx8
                ' UNIN combines UNINVAMTARNO with ARDATEPOSINO, so rows are grouped by the first
                ' number and ordered by the second within each group.
                .Name = "UNIN"
                '04/13/2023
                .Columns.Append("UNINVAMTARNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx8)
            ExpTableStru.indx9 = New ADOX.Index
            With ExpTableStru.indx9
                ' PKNOPI begins with PKNO, so it can serve lookups by PKNO alone as well as by
                ' PKNO with PINUMBER.
                .Name = "PKNOPI"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx9)

            ExpTableStru.indx10 = New ADOX.Index
            With ExpTableStru.indx10
                ' BANKAC is used both as a column name and as an index name. Jet keeps index names
                ' separate from column names.
                .Name = "BANKAC"
                .Columns.Append("BANKAC", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
                '09/29/2023
            End With
            tbl.Indexes.Append(ExpTableStru.indx10)
            ExpTableStru.indx11 = New ADOX.Index
            With ExpTableStru.indx11
                ' ACCT4 leads with the four-character account field, followed by CODE and the two
                ' ARDATEPOSI parts.
                .Name = "ACCT4"
                '04/13/2023
                .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx11)

            ' The indx4 field is filled again with a new index. The ARDATEW index in it before was
            ' already appended to tbl.Indexes, so both indexes go into the table.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "CODEARMO"                               '09/29/2023
                '04/13/2023
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
                '09/29/2023
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
                '04/13/2023
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)

            ExpTableStru.indx12 = New ADOX.Index
            With ExpTableStru.indx12
                ' ACCT4DATE matches ACCT4 but has ARDATE in place of ARDATEPOSINO, so it orders by
                ' date within each account and code.
                .Name = "ACCT4DATE"
                '04/13/2023
                .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx12)

            ExpTableStru.indx13 = New ADOX.Index
            With ExpTableStru.indx13
                ' WATERNO orders by WATERNO and then WATERITMREC. WATERNO8 below puts WATERNO8 in
                ' front of the same two columns.
                .Name = "WATERNO"
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx13)
            '04/13/2023
            ExpTableStru.indx14 = New ADOX.Index
            With ExpTableStru.indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx14)

            ExpTableStru.indx15 = New ADOX.Index
            With ExpTableStru.indx15
                ' PKNOPIODR adds PKODR after PKNO and PINUMBER. CODEPKNOPIODR puts CODE in front
                ' of those three columns.
                .Name = "PKNOPIODR"
                '04/13/2023
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx15)
            ExpTableStru.indx16 = New ADOX.Index
            With ExpTableStru.indx16
                .Name = "CODEPKNOPIODR"
                '04/13/2023
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx16)
        End With

        '加入Catalog
        Err.Clear()
        ' This is the only statement that writes the table definition to the file. Everything
        ' before it only builds the tbl object in memory.
        Cat.Tables.Append(tbl)
        ' Tables.Append raises this code when a table named TABLE1 is already in the file, so only
        ' an existing database takes this upgrade path. Err is cleared just before the append, so
        ' the test sees the append's own error. Any other code, or no error at all, falls to the
        ' Else branch, which closes and raises any other error again.
        If Err.Number = -2147217857 Then
            ' The in-memory table is dropped here, and the upgrade works directly on the TABLE1
            ' already in the file. Only the PK/ST removal and the TAXPCNT check run on an existing
            ' table, so a column added to the list above appears only in newly created files.
            tbl = Nothing
            '05/02/2018
            AA1 = ""
            ' The column loop sets AA1 to "HAVE" when it finds PK01. The presence of PK01 alone
            ' decides whether the block of thirty deletions runs.
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next I
            If AA1 = "HAVE" Then
                ' The deletions run one by one with errors ignored. If a table has PK01 but lacks
                ' another of these columns, that one Delete fails quietly and the rest still run.
                Cat.Tables("TABLE1").Columns.Delete("PK01")
                Cat.Tables("TABLE1").Columns.Delete("PK02")
                Cat.Tables("TABLE1").Columns.Delete("PK03")
                Cat.Tables("TABLE1").Columns.Delete("PK04")
                Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06")
                Cat.Tables("TABLE1").Columns.Delete("PK07")
                Cat.Tables("TABLE1").Columns.Delete("PK08")
                Cat.Tables("TABLE1").Columns.Delete("PK09")
                Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11")
                Cat.Tables("TABLE1").Columns.Delete("PK12")
                Cat.Tables("TABLE1").Columns.Delete("PK13")
                Cat.Tables("TABLE1").Columns.Delete("PK14")
                Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16")
                Cat.Tables("TABLE1").Columns.Delete("PK17")
                Cat.Tables("TABLE1").Columns.Delete("PK18")
                Cat.Tables("TABLE1").Columns.Delete("PK19")
                Cat.Tables("TABLE1").Columns.Delete("PK20")
                Cat.Tables("TABLE1").Columns.Delete("ST01")
                Cat.Tables("TABLE1").Columns.Delete("ST02")
                Cat.Tables("TABLE1").Columns.Delete("ST03")
                Cat.Tables("TABLE1").Columns.Delete("ST04")
                Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06")
                Cat.Tables("TABLE1").Columns.Delete("ST07")
                Cat.Tables("TABLE1").Columns.Delete("ST08")
                Cat.Tables("TABLE1").Columns.Delete("ST09")
                Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If
            ' AA1 is reset before the second scan so the earlier PK01 result cannot count as
            ' finding TAXPCNT.
            AA1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next I
            If AA1 <> "HAVE" Then
                ' The added TAXPCNT matches the definition used for new tables: adDouble, size 7,
                ' nullable. Upgraded files and new files then share that column.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The provider property is set after the append, because the column is looked up
                ' by name from the table in the file. The value -1 is True as a COM boolean.
                Cat.Tables("TABLE1").Columns.Item("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""
            ' The upgrade path ends here. The connection is closed and the catalog released so the
            ' file is not held open after the method returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The append's error number and description are copied before the cleanup lines run. A
            ' failure during Close therefore cannot replace them.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A zero error number means the new table was appended, so the method returns
            ' normally.
            If AppendErrNo <> 0 Then
                ' Error handling is switched back to normal first. Otherwise Resume Next would
                ' skip the Raise and the caller would never see the append failure.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
