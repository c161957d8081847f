' Creates Jet (Access) database files and defines their tables with ADOX, then fills them using
' ADO recordsets. MaCstmList makes CSTMLIST.MDB under MaCstmDir if it is not there and defines its
' CSTMLIST table. It then hands off to MaCsAdd2ToCsAdd2, which copies rows from the CSTMLIST table
' of FCSGROUP.MDB under MaShipDir, but only while the new table is empty. MaCstmFile does the same
' setup for a file named after MCSTM: it builds TABLE1 in a new file, or renames a table called
' MCSTM to TABLE1 in an existing one, and then calls MaCs2ToCs2. The procedures share module-level
' variables (DbsName, DbsNameA, Cat, CatConn, tbl and the Chang/Old objects), so MaCsAdd2ToCsAdd2
' reads the DbsName that its caller set. Every file is created and opened with the PSWD password.
Imports ADOX

Partial Module MaShipping

    ''' <summary>
    ''' Creates the file if needed and defines the CSTMLIST table in it. Unless the table append
    ''' fails with the code checked at the end, it then starts the row copy.
    ''' </summary>
    Sub MaCstmList()
        'CREAER CSTMLIST TABLE 送貨地點檔
        Dim I As Integer
        ' Error trapping is off here, so a failure creating the file or opening the connection is
        ' raised straight to the caller.
        On Error GoTo 0
        ' DbsName is not read in this sub; MaCsAdd2ToCsAdd2 reads it later as the source file to
        ' copy from.
        DbsName = MaShipDir & "FCSGROUP.MDB"
        DbsNameA = MaCstmDir & "CSTMLIST.MDB"
        TblName = "CSTMLIST"
        ' Dir returns "" when no normal file matches the path, so the database is created only
        ' once; an existing file is reused as it is.
        Select Case Trim(Dir(DbsNameA, FileAttribute.Normal))
            Case ""
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & DbsNameA & ";" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";"
                ' Create writes an empty database protected by the password in strConn. The
                ' catalog is released right away, and schema work then goes through a fresh
                ' catalog bound to CatConn.
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                Cat = Nothing
        End Select
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                  "Data Source=" & DbsNameA & ";"
        '關鍵1 :利用 catalog 開啟 mdb 資料庫
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        ' The password must be given on this connection because the file was created with one.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                     "data source=" & DbsNameA & ";" & _
                     "Jet OLEDB:Database Password=" & PSWD & ";")
        '關鍵2 :利用 catalog 所開啟的 mdb 資料庫 進行連結設定
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the sub; the outcome is judged from Err.Number after
        ' the table append.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("NAMEA", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NAMEB", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDA", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDB", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDC", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDD", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 20)   '客人所在國
            .Columns.Append("TERM", DataTypeEnum.adVarWChar, 30)   '交運方式
            .Columns.Append("FRT", DataTypeEnum.adDouble, 7)    'FREIGHT
            .Columns.Append("PRFT", DataTypeEnum.adDouble, 7)    'PROFIT %
            .Columns.Append("GRADE", DataTypeEnum.adVarWChar, 30)   'GRADE
            .Columns.Append("SDTE", DataTypeEnum.adDate, 10)    '出貨期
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
            .Columns.Append("BOSS", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSSTEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSSCEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERA", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERATEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERACEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERB", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERBTEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERBCEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERC", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERCTEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERCCEL", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 14)   'FORWARDER CODE
            ' Marks every appended column nullable, so a row may leave any field empty.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Four single-column indexes, each named after the column it covers.
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAMEA", "NAMEA")
            .Indexes.Append("CNTY", "CNTY")
            .Indexes.Append("TEL1", "TEL1")
        End With
        Cat.Tables.Append(tbl)
        ' Err.Number holds the last error raised since Resume Next took effect. On this one code
        ' the objects are released and the sub exits without copying. Any other value, including 0
        ' after a successful append, leads to the copy step.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Resume Next is still in effect, so an exception rethrown by MaCsAdd2ToCsAdd2 stops
            ' here and never reaches this sub's caller.
            Call MaCsAdd2ToCsAdd2()
        End If
    End Sub

    ''' <summary>
    ''' Seeds the new CSTMLIST table from the CSTMLIST table in DbsName. Rows are copied only when
    ''' the new table is empty and the source file exists.
    ''' </summary>
    Sub MaCsAdd2ToCsAdd2()
        Dim ICntr As Integer
        ' Until the handler is set below, a failure to open the new file is raised directly to the
        ' caller.
        On Error GoTo 0
        ConnChang = CreateObject("ADODB.Connection")
        RsChang = CreateObject("ADODB.Recordset")
        ' The trailing semicolon makes the next line read "Data Source=<dir>CSTMLIST.MDB;Jet
        ' OLEDB:Database Password=...;".
        MdbChang = MaCstmDir & "CSTMLIST.MDB" & ";"
        ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbChang & "Jet OLEDB:Database Password=" & PSWD & ";")
        On Error GoTo ChangFail
        RsChang.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlChang = "CSTMLIST"
        ' Opens the whole table directly with 1 (keyset cursor), 3 (optimistic locking) and 512
        ' (table-direct). This cursor reports RecordCount and accepts AddNew.
        RsChang.Open(SqlChang, ConnChang, 1, 3, 512)
        ' Copying only into an empty table means that running this again never duplicates rows; if
        ' any row exists, the old file is not even opened.
        If RsChang.RecordCount = 0 Then
            ' With no source file, nothing is copied and the new table stays empty.
            Select Case Trim(Dir(DbsName, FileAttribute.Normal))
                Case ""
                Case Else
                    ConnOld = CreateObject("ADODB.Connection")
                    RsOld = CreateObject("ADODB.Recordset")
                    MdbOld = DbsName & ";"
                    ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOld & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RsOld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlOld = "CSTMLIST"
                    ' Errors from opening the old table are checked below; after that check,
                    ' errors go to the handler at the end of the sub.
                    On Error Resume Next
                    RsOld.Open(SqlOld, ConnOld, 1, 3, 512)
                    ' If opening the old table fails with this code, every object is released and
                    ' the sub exits, leaving the new table empty.
                    If Err.Number = -2147217865 Then
                        RsOld = Nothing
                        ConnOld.Close()
                        ConnOld = Nothing
                        RsChang.Close()
                        RsChang = Nothing
                        ConnChang.Close()
                        ConnChang = Nothing
                        Exit Sub
                    End If
                    On Error GoTo ChangFail
                    ' The guard keeps MoveFirst from running on an empty recordset.
                    If RsOld.RecordCount > 0 Then
                        RsOld.MoveFirst()
                        Do Until RsOld.EOF
                            RsChang.AddNew()
                            ' Fields are matched by position, not by name: the old table's first
                            ' column lands in SNME and its 42nd in CODE. The source columns must
                            ' therefore follow the order defined in MaCstmList. If the source has
                            ' more fields than the target, the out-of-range index sends control to
                            ' ChangFail.
                            For ICntr = 0 To RsOld.Fields.Count - 1
                                RsChang.Fields(ICntr).Value = RsOld.Fields(ICntr).Value
                            Next
                            ' Each row is written as soon as it is filled, so rows copied before a
                            ' failure remain in the new table.
                            RsChang.Update()
                            RsOld.MoveNext()

                        Loop
                    End If
                    RsOld.Close()
                    RsOld = Nothing
                    ConnOld.Close()
                    ConnOld = Nothing
            End Select
        End If
        RsChang.Close()
        RsChang = Nothing
        ConnChang.Close()
        ConnChang = Nothing
        ' Keeps the successful path from falling into the handler.
        Exit Sub
ChangFail:
        ' Closes what this sub opened, then passes the error on to the caller.
        Dim ChangErr As Exception = Err.GetException()
        ' The handler only becomes active after ConnChang has opened, so it can be closed without
        ' a check.
        ConnChang.Close()
        ConnChang = Nothing
        RsChang = Nothing
        ' ConnOld may be Nothing or still closed, depending on where the failure happened, hence
        ' both checks.
        If ConnOld IsNot Nothing AndAlso ConnOld.State = ADODB.ObjectStateEnum.adStateOpen Then
            ConnOld.Close()
        End If
        ConnOld = Nothing
        RsOld = Nothing
        Throw ChangErr
    End Sub


    ''' <summary>
    ''' Makes sure a database named after MCSTM exists, with HaveMdb recording whether this call
    ''' created it. A new file gets the TABLE1 schema; an existing one gets the rename check. Both
    ''' paths then call MaCs2ToCs2, except when the table append fails with the checked code.
    ''' </summary>
    Sub MaCstmFile()
        'CREATE CUSTMOMER FILE
        Dim I As Integer
        On Error GoTo 0
        ' DbsName is set for the procedures called afterwards; this sub does not read it.
        DbsName = MaShipDir & "FCSGROUP.MDB"
        DbsNameA = MaCstmDir & MCSTM & ".MDB"
        ' TblName keeps the MCSTM name, while the table actually built (or renamed to) is
        ' TblNameA, TABLE1.
        TblName = MCSTM        '改了table名了，所以在這要改一下，讓先不出現改table
        TblNameA = "TABLE1"
        Select Case Trim(Dir(DbsNameA, FileAttribute.Normal))
            Case ""
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & DbsNameA & ";" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                Cat = Nothing
                HaveMdb = "N"
            Case Else
                HaveMdb = "Y"
        End Select
        ' Columns are defined only in a file created during this call; an existing file never has
        ' its schema changed here.
        If HaveMdb = "N" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & DbsNameA & ";"
            '關鍵1 :利用 catalog 開啟 mdb 資料庫
            Cat = New ADOX.CatalogClass
            CatConn = New ADODB.ConnectionClass
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                   "data source=" & DbsNameA & ";" & _
                    "Jet OLEDB:Database Password=" & PSWD & ";")
            '關鍵2 :利用 catalog 所開啟的 mdb 資料庫 進行連結設定
            Cat.ActiveConnection = CatConn
            ' Resume Next applies only in this new-file branch; the other branch keeps trapping
            ' off.
            On Error Resume Next
            tbl = New ADOX.TableClass
            With tbl
                .ParentCatalog = Cat
                .Name = TblNameA
                .Columns.Append("ITMREC", DataTypeEnum.adDouble, 7)
                .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
                .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CODENBR", DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)  'P/I號碼
                'NEW
                .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)   '年份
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
                '抵達地點中文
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
                '抵達地點英文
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
                .Columns.Append("PIQ", DataTypeEnum.adDouble, 10)      'P/I QUANTITY
                .Columns.Append("TPQ", DataTypeEnum.adDouble, 10)      'TRANS PACKING QUANTITY
                .Columns.Append("TSQ", DataTypeEnum.adDouble, 10)      'TRANS SHIMMENT QUANTITY
                .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)     'UNIT
                ' Four parallel price groups follow, prefixed H, L, P and O. Each has a unit
                ' price, an origin rate, a quotation rate, a three-character currency code and a
                ' date.
                .Columns.Append("HUP", DataTypeEnum.adDouble, 10)      'UNIT PRICE
                .Columns.Append("HRAT", DataTypeEnum.adDouble, 7)     'HOME CURRENCY ORIGIN RATE
                .Columns.Append("HQRAT", DataTypeEnum.adDouble, 7)     'HOME CURRENCY QUOTATION TATE
                .Columns.Append("HCRY", DataTypeEnum.adVarWChar, 3)     'HOME CURRENCY
                .Columns.Append("HUDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("LUP", DataTypeEnum.adDouble, 10)      'UNIT PRICE
                .Columns.Append("LRAT", DataTypeEnum.adDouble, 7)     'LOCAL CURRENCY ORIGIN RATE
                .Columns.Append("LQRAT", DataTypeEnum.adDouble, 7)     'LOCAL CURRENCY QUOTATION TATE
                .Columns.Append("LCRY", DataTypeEnum.adVarWChar, 3)     'LOCAL CURRENCY
                .Columns.Append("LUDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("PUP", DataTypeEnum.adDouble, 10)      'UNIT PRICE
                .Columns.Append("PRAT", DataTypeEnum.adDouble, 7)     'PORT CURRENCY ORIGIN RATE
                .Columns.Append("PQRAT", DataTypeEnum.adDouble, 7)     'PORT CURRENCY QUOTATION TATE
                .Columns.Append("PCRY", DataTypeEnum.adVarWChar, 3)     'PORT CURRENCY
                .Columns.Append("PUDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("OUP", DataTypeEnum.adDouble, 10)      'UNIT PRICE
                .Columns.Append("ORAT", DataTypeEnum.adDouble, 7)     'OTHER CURRENCY ORIGIN RATE
                .Columns.Append("OQRAT", DataTypeEnum.adDouble, 7)     'OTHER CURRENCY QUOTATION TATE
                .Columns.Append("OCRY", DataTypeEnum.adVarWChar, 3)     'OTHER CURRENCY
                .Columns.Append("OUDTE", DataTypeEnum.adDate, 10)
                ' The factory data likewise repeats for the H, L, P and O prefixes, eight fields
                ' each: code, cost, order number, quantity, packed quantity, net weight, gross
                ' weight and date.
                .Columns.Append("HFCTY", DataTypeEnum.adVarWChar, 8)   'HOME FACTORY CODE
                .Columns.Append("HCOST", DataTypeEnum.adDouble, 10)      'HOME FACTORY COST
                .Columns.Append("HFCTYNBR", DataTypeEnum.adVarWChar, 22)   'HOME FACTORY 訂單號碼
                .Columns.Append("HQNTY", DataTypeEnum.adDouble, 5)      'HOME FACTORY批量
                .Columns.Append("HPACK", DataTypeEnum.adDouble, 6)      'HOUSE PACKED QTY 廠內包裝
                .Columns.Append("HNW", DataTypeEnum.adDouble, 7)     'HOUSE NW 淨重
                .Columns.Append("HGW", DataTypeEnum.adDouble, 7)     'HOUSE GW 毛重
                .Columns.Append("HCDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("LFCTY", DataTypeEnum.adVarWChar, 8)   'LOCAL FACTORY CODE
                .Columns.Append("LCOST", DataTypeEnum.adDouble, 10)      'LOCAL FACTORY COST
                .Columns.Append("LFCTYNBR", DataTypeEnum.adVarWChar, 22)   'LOCAL FACTORY 訂單號碼
                .Columns.Append("LQNTY", DataTypeEnum.adDouble, 5)      'LOCAL FACTORY QUANTITY
                .Columns.Append("LPACK", DataTypeEnum.adDouble, 6)      'LOCAL PACKED QTY
                .Columns.Append("LNW", DataTypeEnum.adDouble, 7)     'LOCAL NW 淨重
                .Columns.Append("LGW", DataTypeEnum.adDouble, 7)     'LOCAL GW 毛重
                .Columns.Append("LCDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("PFCTY", DataTypeEnum.adVarWChar, 8)   'PORT FACTORY CODE
                .Columns.Append("PCOST", DataTypeEnum.adDouble, 10)      'PORT FACTORY COST
                .Columns.Append("PFCTYNBR", DataTypeEnum.adVarWChar, 22)   'PORT FACTORY 訂單號碼
                .Columns.Append("PQNTY", DataTypeEnum.adDouble, 5)      'PORT FACTORY QUANTITY
                .Columns.Append("PPACK", DataTypeEnum.adDouble, 6)      'PORT PACKED QTY
                .Columns.Append("PNW", DataTypeEnum.adDouble, 7)     'PORT NW 淨重
                .Columns.Append("PGW", DataTypeEnum.adDouble, 7)     'PORT GW 毛重
                .Columns.Append("PCDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("OFCTY", DataTypeEnum.adVarWChar, 8)   'OTHER FACTORY CODE
                .Columns.Append("OCOST", DataTypeEnum.adDouble, 10)      'OTHER FACTORY COST
                .Columns.Append("OFCTYNBR", DataTypeEnum.adVarWChar, 22)   'OTHER FACTORY 訂單號碼
                .Columns.Append("OQNTY", DataTypeEnum.adDouble, 5)      'OTHER FACTORY QUANTITY
                .Columns.Append("OPACK", DataTypeEnum.adDouble, 6)      'OTHER FACTORY PACKED QTY
                .Columns.Append("ONW", DataTypeEnum.adDouble, 7)     'OTHER FACTORY NW 淨重
                .Columns.Append("OGW", DataTypeEnum.adDouble, 7)     'OTHER FACTORY GW 毛重
                .Columns.Append("OCDTE", DataTypeEnum.adDate, 10)
                .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)  'OTHER FACYORY D/R NO
                .Columns.Append("MEA", DataTypeEnum.adDouble, 8)
                .Columns.Append("UPINV", DataTypeEnum.adDouble, 10)      'UPDATE INVENTORY
                .Columns.Append("CMISON", DataTypeEnum.adDouble, 7)   'COMMISSON %
                'NEW 
                .Columns.Append("PPINO", DataTypeEnum.adVarWChar, 14)  'CURRENT PROFORMA INVOICE (COMMERCIAL INVOICE) NUMBER
                ' As in MaCstmList, every column is made nullable so rows can be partly filled.
                For I = 0 To tbl.Columns.Count - 1
                    .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                .Indexes.Append("NBR", "NBR")
                .Indexes.Append("OURNBR", "OURNBR")
                .Indexes.Append("PINBR", "PINBR")
            End With
            Cat.Tables.Append(tbl)
            ' The same error-code test as in MaCstmList; on that code MaCs2ToCs2 is skipped.
            If Err.Number = -2147217857 Then
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                Exit Sub
            Else
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                ' Resume Next is still active here, so an exception from MaCs2ToCs2 does not reach
                ' this sub's caller.
                Call MaCs2ToCs2()
            End If
        Else
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & DbsNameA & ";"
            '關鍵1 :利用 catalog 開啟 mdb 資料庫
            Cat = New ADOX.CatalogClass
            CatConn = New ADODB.ConnectionClass
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                         "data source=" & DbsNameA & ";" & _
                         "Jet OLEDB:Database Password=" & PSWD & ";")
            '關鍵2 :利用 catalog 所開啟的 mdb 資料庫 進行連結設定
            Cat.ActiveConnection = CatConn
            ' Only the table at the last position of the Tables collection is examined; a table
            ' named MCSTM anywhere else is left alone. With no tables the index is -1, and because
            ' trapping is off in this branch, the resulting error goes to the caller.
            AA = Cat.Tables(Cat.Tables.Count - 1).Name
            ' Both names are trimmed, so trailing blanks on either side do not block a match.
            If Trim(AA) = Trim(MCSTM) Then
                ' Renaming through the catalog changes the name stored in the file, so an existing
                ' database ends up with the same TABLE1 name that new files get.
                Cat.Tables(Cat.Tables.Count - 1).Name = "TABLE1"
            End If
            ' The catalog connection is closed and released before MaCs2ToCs2 runs.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Unlike the new-file branch, trapping is off here, so errors from MaCs2ToCs2
            ' propagate to this sub's caller.
            Call MaCs2ToCs2()
        End If
    End Sub

End Module
