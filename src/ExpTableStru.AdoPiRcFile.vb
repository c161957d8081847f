' Makes sure the Jet database PIRECORD.MDB in OperDir exists and that its PIRECORD table has the
' columns this code expects. A missing file is first created empty with the shared password. A
' catalog is then opened on the file, and a full table definition is built and appended with
' errors deferred, so the result of that one append picks one of three paths. If the table already
' exists, missing column groups are added, PK01–PK20 are dropped when present, and PiRcChange
' records whether SHMK1 is 20 wide. Any other error closes the connection and is rethrown, and a
' new table leads to FirstOPenFile. The catalog, connection, table object and FF1 flag are shared
' fields in ProSinMdl01, so the normal paths release them before returning.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX
Imports ADOX.DataTypeEnum
Partial Module ExpTableStru


    Public Sub AdoPiRcFile() '製作付款資料檔'          
        ' DbsName and TblName are module-level fields, so they keep these values after the call
        ' for any other code in ExpTableStru that reads them.
        DbsName = ProSinMdl01.OperDir & "PIRECORD.MDB"
        TblName = "PIRECORD"
        ' Dir returns an empty string when no file matches the path, so only a missing file takes
        ' this branch, and an existing file is never recreated or overwritten.
        If Trim(Dir(DbsName)) = "" Then            '檔案不存在則製作檔案
            ' strConn is assigned only on this create path. The open below builds its own string,
            ' so it does not depend on strConn having been set.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.CatalogClass
            ' Catalog.Create makes a new, empty database file protected by PSWD and leaves an open
            ' connection to it in ActiveConnection.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)    '製作資料檔
            ' The connection left by Create is closed and the catalog dropped, so the fresh file
            ' is released before it is reopened below in the same way as an existing file.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If

        ' From here on, both new and existing files are handled alike: a separate ADODB connection
        ' is opened and attached to a new catalog.
        ProSinMdl01.Cat = New ADOX.CatalogClass
        ProSinMdl01.CatConn = New ADODB.ConnectionClass
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Assigning the open connection binds the catalog to this file. Every Tables lookup below
        ' reads and changes PIRECORD through it.
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn
        ' From here until the table append below is checked, errors do not stop execution. Err is
        ' checked only after the table append.
        On Error Resume Next
        ' The table object exists only in memory until it is appended to Cat.Tables. Nothing is
        ' written to the file while the columns are being defined.
        ProSinMdl01.tbl = New ADOX.TableClass
        Dim i As Double                                             '宣告游標變數
        With ProSinMdl01.tbl
            ' ParentCatalog ties the unappended table to this catalog, so provider-specific column
            ' and index properties can be used before the append.
            .ParentCatalog = ProSinMdl01.Cat                            '設定父目錄
            .Name = TblName                                             '設定表格名稱
            ' For adVarWChar the third argument is the maximum length in characters. PINUMBER and
            ' ODRNBR are each limited to 14.
            .Columns.Append("PINUMBER", adVarWChar, 14)      'PI. NUMBER
            .Columns.Append("ODRNBR", adVarWChar, 14)        'ODR NBR.
            .Columns.Append("CSODR", adVarWChar, 14)         'Customer ODR
            .Columns.Append("DATE", adVarWChar, 20)          'DATE
            .Columns.Append("CUSTOMER", adVarWChar, 60)      'Customer  Club
            .Columns.Append("LCCSTM", adVarWChar, 60)        'L/C CUSTOMER
            .Columns.Append("TLE", adVarWChar, 14)           'TITLE
            .Columns.Append("ADDRESS", adVarWChar, 60)       'ADDRESS
            .Columns.Append("LCADA", adVarWChar, 60)         'L/C ADDRESS
            .Columns.Append("CITY", adVarWChar, 60)          'CITY
            .Columns.Append("LCADB", adVarWChar, 60)         'L/C ADDRESS
            .Columns.Append("COUNTRY", adVarWChar, 14)       'COUNTRY
            .Columns.Append("TERMS", adVarWChar, 30)         'TERMS
            .Columns.Append("PTERM", adVarWChar, 30)         'PAY TERM           
            .Columns.Append("HEAD", adVarWChar, 80)          '單頭
            .Columns.Append("RATE", adDouble, 7)             'RATE
            .Columns.Append("QRAT", adDouble, 7)             'Quoted Rate
            .Columns.Append("QPFT", adDouble, 7)             'Quoted Premium for Transport
            .Columns.Append("QDLR", adVarWChar, 3)           'Quoted Dollar
            .Columns.Append("QCAC", adVarWChar, 1)           'Quoted Complete (A=Add R=Replace)
            .Columns.Append("FREIGHT", adDouble, 7)          'FREIGHT
            .Columns.Append("AM", adVarWChar, 1)             'Air/Marine
            .Columns.Append("MRP", adVarWChar, 1)            'Mail/Remit/Prepaid
            .Columns.Append("TYPE", adVarWChar, 3)           'PROFORMA INVOICE
            .Columns.Append("MAKER", adVarWChar, 15)         'MARKER SIGN
            .Columns.Append("KEYIN", adVarWChar, 15)         'KEY-IN SIGN
            .Columns.Append("PUMRK", adVarWChar, 1)          'PUMRK:NEW PRINT=Y
            .Columns.Append("SHMK", adVarWChar, 1)           'SHMK:SHIPMENT MARK=Y
            .Columns.Append("INSTK", adVarWChar, 1)          'INSTK:INSTRUCTION MARK=Y
            .Columns.Append("OTMKA", adVarWChar, 1)          'OTHER MARK=Y
            .Columns.Append("OTMKB", adVarWChar, 1)          'OTHER MARK=Y
            .Columns.Append("TODRNBR", adVarWChar, 14)       'TOTAL ORDER NUMBER
            ' The four adDate columns hold date values, not text. The comments below the list
            ' compare adDate with adDatetime.
            .Columns.Append("ODRDTE", adDate, 10)            'ORDER DATE
            .Columns.Append("DELDTE", adDate, 10)            'DELIVERY DATE
            .Columns.Append("NODRDTE", adDate, 10)           'NO ODR DATE
            .Columns.Append("NDELDTE", adDate, 10)           'NO DELIVERY DATE
            .Columns.Append("TERM1", adVarWChar, 80)         'Terms (MAX=10)
            .Columns.Append("TERM2", adVarWChar, 80)         'NOTE 1 (MAX=50)
            .Columns.Append("TERM3", adVarWChar, 80)         'NOTE 2 (MAX=50)
            .Columns.Append("TERM4", adVarWChar, 80)         'NOTE 3 (MAX=50)
            .Columns.Append("TERM5", adVarWChar, 80)         'NOTE 4 (MAX=50)
            .Columns.Append("TERM6", adVarWChar, 80)         'NOTE 5 (MAX=50)
            .Columns.Append("TERM7", adVarWChar, 80)         'NOTE 6 (MAX=50)
            .Columns.Append("TERM8", adVarWChar, 80)         'NOTE 7 (MAX=50)
            .Columns.Append("TERM9", adVarWChar, 80)         'NOTE 8 (MAX=50)
            .Columns.Append("TERM10", adVarWChar, 80)         'NOTE 9 
            .Columns.Append("SHMK1", adVarWChar, 30)         'SHMK1  (MAX=50)
            .Columns.Append("SHMK2", adVarWChar, 30)         'SHMK2  (MAX=50)
            .Columns.Append("SHMK3", adVarWChar, 30)         'SHMK3  (MAX=50)
            .Columns.Append("SHMK4", adVarWChar, 30)         'SHMK4  (MAX=50)
            .Columns.Append("SHMK5", adVarWChar, 30)         'SHMK5  (MAX=50)
            .Columns.Append("SHMK6", adVarWChar, 30)         'SHMK6  (MAX=50)
            .Columns.Append("SHMK7", adVarWChar, 30)         'SHMK7  (MAX=50)
            .Columns.Append("SHMK8", adVarWChar, 30)         'SHMK8  (MAX=50)
            .Columns.Append("SHMK9", adVarWChar, 30)         'SHMK9  (MAX=50)
            .Columns.Append("SHMK10", adVarWChar, 30)         'SHMK10  (MAX=50)
            .Columns.Append("SDMK1", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK2", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK3", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK4", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK5", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK6", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK7", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK8", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK9", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("SDMK10", adVarWChar, 20)         '(MAX=50)
            .Columns.Append("OLN11", adVarWChar, 80)        'ODR.NBR 1 (MAX=50)
            .Columns.Append("OLN12", adVarWChar, 80)         'ODR.NBR 2 (MAX=50)
            .Columns.Append("OLN13", adVarWChar, 80)         'ODR.NBR 3 (MAX=50)
            .Columns.Append("OLN14", adVarWChar, 80)         'ODR.NBR 4 (MAX=50)
            .Columns.Append("OLN15", adVarWChar, 80)         'ODR.NBR 5 (MAX=50)
            .Columns.Append("OLN16", adVarWChar, 80)         'ODR.NBR 6 (MAX=50)
            .Columns.Append("OLN17", adVarWChar, 80)         'ODR.NBR 7 (MAX=50)
            .Columns.Append("OLN18", adVarWChar, 80)         'ODR.NBR 8 (MAX=50)
            .Columns.Append("OLN19", adVarWChar, 80)         'ODR.NBR 9 (MAX=50)
            .Columns.Append("OLN20", adVarWChar, 80)         'ODR.NBR 10 (MAX=50)
            .Columns.Append("OLN21", adVarWChar, 80)        'ODR.NBR 11 (MAX=50)
            .Columns.Append("OLN22", adVarWChar, 80)         'ODR.NBR 12 (MAX=50)
            .Columns.Append("OLN23", adVarWChar, 80)         'ODR.NBR 13 (MAX=50)
            .Columns.Append("OLN24", adVarWChar, 80)         'ODR.NBR 14 (MAX=50)
            .Columns.Append("OLN25", adVarWChar, 80)         'ODR.NBR 15 (MAX=50)
            .Columns.Append("OLN26", adVarWChar, 80)         'ODR.NBR 16 (MAX=50)
            .Columns.Append("OLN27", adVarWChar, 80)         'ODR.NBR 17 (MAX=50)
            .Columns.Append("OLN28", adVarWChar, 80)         'ODR.NBR 18 (MAX=50)
            .Columns.Append("OLN29", adVarWChar, 80)         'ODR.NBR 19 (MAX=50)
            .Columns.Append("OLN30", adVarWChar, 80)         'ODR.NBR 20 (MAX=50)
            .Columns.Append("OLN31", adVarWChar, 80)         'ODR.NBR 31 (MAX=50)
            .Columns.Append("OLN32", adVarWChar, 80)         'ODR.NBR 32 (MAX=50)
            .Columns.Append("OLN33", adVarWChar, 80)         'ODR.NBR 33 (MAX=50)
            .Columns.Append("OLN34", adVarWChar, 80)         'ODR.NBR 34 (MAX=50)
            .Columns.Append("OLN35", adVarWChar, 80)         'ODR.NBR 35 (MAX=50)
            .Columns.Append("OLN36", adVarWChar, 80)         'ODR.NBR 36 (MAX=50)
            .Columns.Append("OLN37", adVarWChar, 80)         'ODR.NBR 37 (MAX=50)
            .Columns.Append("OLN38", adVarWChar, 80)         'ODR.NBR 38 (MAX=50)
            .Columns.Append("OLN39", adVarWChar, 80)         'ODR.NBR 39 (MAX=50)
            .Columns.Append("OLN40", adVarWChar, 80)         'ODR.NBR 40 (MAX=50)
            .Columns.Append("OLN41", adVarWChar, 80)        'ODR.NBR 41 (MAX=50)
            .Columns.Append("OLN42", adVarWChar, 80)         'ODR.NBR 42 (MAX=50)
            .Columns.Append("OLN43", adVarWChar, 80)         'ODR.NBR 43 (MAX=50)
            .Columns.Append("OLN44", adVarWChar, 80)         'ODR.NBR 44 (MAX=50)
            .Columns.Append("OLN45", adVarWChar, 80)         'ODR.NBR 45 (MAX=50)
            .Columns.Append("OLN46", adVarWChar, 80)         'ODR.NBR 46 (MAX=50)
            .Columns.Append("OLN47", adVarWChar, 80)         'ODR.NBR 47 (MAX=50)
            .Columns.Append("OLN48", adVarWChar, 80)         'ODR.NBR 48 (MAX=50)
            .Columns.Append("OLN49", adVarWChar, 80)         'ODR.NBR 49 (MAX=50)
            .Columns.Append("OLN50", adVarWChar, 80)         'ODR.NBR 50 (MAX=50)
            ' FOBA, FRTA, ISUA and CIFA, and the I-suffixed set further down, are stored as
            ' doubles, not as text.
            .Columns.Append("FOBA", adDouble, 11)         'FOBA
            .Columns.Append("FRTA", adDouble, 11)         'FRTA
            .Columns.Append("ISUA", adDouble, 11)         'ISUA
            .Columns.Append("CIFA", adDouble, 11)         'CIFA
            ' Other charges and deductions come in parallel sets of six: a 55-character text
            ' column per slot (OTPN1) plus a double with the same number (OTPNA1). Slot 1 text
            ' pairs with slot 1 amount.
            .Columns.Append("OTPN1", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPN2", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPN3", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPN4", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPN5", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPN6", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPNA1", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPNA2", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPNA3", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPNA4", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPNA5", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPNA6", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTDE1", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDE2", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDE3", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDE4", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDE5", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDE6", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDEA1", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDEA2", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDEA3", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDEA4", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDEA5", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDEA6", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("FOBI", adDouble, 11)         'FOBI
            .Columns.Append("FRTI", adDouble, 11)         'FRTI
            .Columns.Append("ISUI", adDouble, 11)         'ISUI
            .Columns.Append("CIFI", adDouble, 11)         'CIFI
            .Columns.Append("OTPI1", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPI2", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPI3", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPI4", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPI5", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPI6", adVarWChar, 55)         'OTHER CHARGE
            .Columns.Append("OTPIA1", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPIA2", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPIA3", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPIA4", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPIA5", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTPIA6", adDouble, 9)         'OTHER CHARGE
            .Columns.Append("OTDI1", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDI2", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDI3", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDI4", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDI5", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDI6", adVarWChar, 55)         'DEDUCTIONS
            .Columns.Append("OTDIA1", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDIA2", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDIA3", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDIA4", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDIA5", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("OTDIA6", adDouble, 9)         'DEDUCTIONS
            .Columns.Append("LSTRM", adVarWChar, 62)          'TOTAL SHIPMENT
            ' UDLR and the following shipment columns are plain text, including dates such as SHDT
            ' and LCOPDT. They are stored as entered, not as date values.
            .Columns.Append("UDLR", adVarWChar, 18)          '(MAX=50)
            .Columns.Append("SHDT", adVarWChar, 14)          'DATE OF SHIPMENT
            .Columns.Append("VESSEL", adVarWChar, 50)         'NAME OF VESSEL/FLIGHT
            .Columns.Append("SHPRT", adVarWChar, 30)          'SHIPPED FROM
            .Columns.Append("TRSPT", adVarWChar, 30)           'TRANSSHIPMENT AT
            .Columns.Append("DESTN", adVarWChar, 50)          'DESTINATION
            .Columns.Append("DESA", adVarWChar, 80)          'DESC(MAX=50)
            .Columns.Append("DESB", adVarWChar, 80)          'DESC(MAX=50)
            .Columns.Append("LCID", adVarWChar, 55)           'L/C NUMBER
            .Columns.Append("LCOPDT", adVarWChar, 51)           'L/C OPEN DATE
            .Columns.Append("LCBK", adVarWChar, 55)           'BANK
            .Columns.Append("LIDMK", adVarWChar, 1)
            .Columns.Append("INT11", adVarWChar, 80)          'DESC(MAX=50)
            .Columns.Append("INT12", adVarWChar, 80)          'DESC(MAX=50)
            .Columns.Append("INT13", adVarWChar, 80)          'DESC(MAX=50)
            .Columns.Append("INT14", adVarWChar, 80)          'DESC(MAX=50)

            .Columns.Append("BLNBR", adVarWChar, 15)          'BILL OF LADDING NUMBER
            .Columns.Append("INDT", adVarWChar, 30)            'INSURANCE DATE
            .Columns.Append("INNBR", adVarWChar, 14)          'INSURANCE NUMBER
            .Columns.Append("PKGS1", adVarWChar, 45)          'Marks & ...(MAX.50)
            .Columns.Append("PKGS2", adVarWChar, 45)          'Marks & ...(MAX.50)
            .Columns.Append("PKCBC", adVarWChar, 15)          'NUMBER OF BOX (1)
            .Columns.Append("WTCBC", adVarWChar, 3)          'WEIGHT (1)
            .Columns.Append("PKINV", adVarWChar, 15)          'NUMBER OF BOX (2)
            .Columns.Append("WTINV", adVarWChar, 3)          'WEIGHT (2)
            .Columns.Append("PKNOS", adVarWChar, 40)           'TOTAL NO OF BOX
            .Columns.Append("LCNO", adVarWChar, 25)           'L/C NUMBER
            .Columns.Append("BCTRM", adVarWChar, 20)          'TERM
            .Columns.Append("BCTM1", adVarWChar, 40)           '(50 CHARACTER)
            .Columns.Append("BCTM2", adVarWChar, 40)           '(50 CHARACTER)
            .Columns.Append("BATCH", adVarWChar, 2)
            .Columns.Append("ACODR", adVarWChar, 14)
            .Columns.Append("INSUR", adDouble, 8)
            .Columns.Append("OTRODR", adVarWChar, 14)
            .Columns.Append("INDT2", adVarWChar, 30)            'INSURANCE DATE
            ' ADDR2, LCADC, DESC–DESF, CMISPCNT, CMISAMT, INSPECTER, SHIPPING and SHIPOUTDATE are
            ' also added by the existing-table path when they are absent. Any new column added to
            ' this list needs a matching check there to reach files that already have the table.
            .Columns.Append("ADDR2", adVarWChar, 60)          'ADDRESS
            .Columns.Append("LCADC", adVarWChar, 60)          'LCADDRESS
            .Columns.Append("DESC", adVarWChar, 80)          'NOTIFY PARTY - DESC1
            .Columns.Append("DESD", adVarWChar, 80)          'NOTIFY PARTY - DESC2
            .Columns.Append("DESE", adVarWChar, 80)          'NOTIFY PARTY - DESC3
            .Columns.Append("DESF", adVarWChar, 80)          'NOTIFY PARTY - DESC4
            .Columns.Append("CMISPCNT", adDouble, 5)
            .Columns.Append("CMISAMT", adDouble, 10)
            .Columns.Append("INSPECTER", adVarWChar, 15)          'INSPECTER
            .Columns.Append("SHIPPING", adVarWChar, 15)
            .Columns.Append("SHIPOUTDATE", adDate, 10)
            'adNumeric(to string) adSmallInt(整數)
            'adDouble(小數2~4位)"CURR", adNumeric, 2 '   adVarchar, 5 -adwchar
            'adDatetime(需加日期時間) ADDBDATE (不加日期時間)
            'adCurrency(二位小數 含符號)
            For i = 0 To .Columns.Count - 1
                ' Attributes is assigned, not combined, so every column appended above ends up
                ' with exactly adColNullable. The loop must stay after the last Columns.Append, or
                ' later columns miss it.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable  '可以為空白
            Next i
            ' Each index takes one column and is named after that column. No Unique or PrimaryKey
            ' flag is set, so duplicate values in these columns are accepted.
            .Indexes.Append("PINUMBER", "PINUMBER")    '製作sub 1
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")
        End With

        ' Under Resume Next, Err keeps the last error raised since the handler was turned on. A
        ' failed column or index append above also shows in Err at this point, not only a failed
        ' table append.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Only this error code is handled as "table already exists". Any other error is raised to
        ' the caller, and no error takes the new-table branch.
        If Err.Number = -2147217857 Then '表格已存在
            ' The catalog error is cleared, and from here errors are raised to the caller, so a
            ' failed upgrade step stops the method without changing more of the table.
            Err.Clear()
            On Error GoTo 0
            ' The full in-memory definition is discarded. The existing table is changed in place,
            ' column by column, without moving its rows.
            ProSinMdl01.tbl = Nothing
            Dim j As Double
            ' FF1 is a shared flag: "HAVE" means the probed column was found. It is reset before
            ' each probe so that a result from one check cannot carry over into the next.
            ProSinMdl01.FF1 = ""
            ' The names are compared with "=", which is exact under the default binary comparison,
            ' so a column named "addr2" would not count as present.
            For j = 0 To ProSinMdl01.Cat.Tables("PIRECORD").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("PIRECORD").Columns(j).Name = "ADDR2" Then ProSinMdl01.FF1 = "HAVE"
            Next j
            ' Only ADDR2 is probed, and its absence is taken to mean LCADC is also absent. Both
            ' are appended together.
            If ProSinMdl01.FF1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
                ' -1 is True for this Jet property, so the new text column accepts empty strings
                ' as well as Null.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1

                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ProSinMdl01.FF1 = ""

            ProSinMdl01.FF1 = ""
            For j = 0 To ProSinMdl01.Cat.Tables("PIRECORD").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("PIRECORD").Columns(j).Name = "DESC" Then ProSinMdl01.FF1 = "HAVE"
            Next j
            If ProSinMdl01.FF1 <> "HAVE" Then
                ' DESC, DESD, DESE and DESF are added as one group whenever DESC alone is missing.
                ' Each one is given zero-length permission right after it is appended.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("DESC", ADOX.DataTypeEnum.adVarWChar, 80)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("DESC").Properties("Jet OLEDB:allow zero length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("DESD", ADOX.DataTypeEnum.adVarWChar, 80)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("DESD").Properties("Jet OLEDB:allow zero length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("DESE", ADOX.DataTypeEnum.adVarWChar, 80)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("DESE").Properties("Jet OLEDB:allow zero length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("DESF", ADOX.DataTypeEnum.adVarWChar, 80)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("DESF").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ProSinMdl01.FF1 = ""

            ProSinMdl01.FF1 = ""
            For j = 0 To ProSinMdl01.Cat.Tables("PIRECORD").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("PIRECORD").Columns(j).Name = "CMISPCNT" Then ProSinMdl01.FF1 = "HAVE"
            Next j
            If ProSinMdl01.FF1 <> "HAVE" Then
                ' CMISPCNT and CMISAMT are doubles. Setting the zero-length property on them runs
                ' under Resume Next, so a failure to set it on these numeric columns does not stop
                ' the upgrade.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)
                On Error Resume Next
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
                ' Error raising is switched back on right away, so only the property assignment is
                ' covered and the next column append still reports its failures.
                On Error GoTo 0

                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)
                On Error Resume Next
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1
                On Error GoTo 0

            End If
            ProSinMdl01.FF1 = ""


            ProSinMdl01.FF1 = ""
            For j = 0 To ProSinMdl01.Cat.Tables("PIRECORD").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("PIRECORD").Columns(j).Name = "INSPECTER" Then ProSinMdl01.FF1 = "HAVE"
            Next j
            If ProSinMdl01.FF1 <> "HAVE" Then

                ' INSPECTER and SHIPPING are text columns with their property set under normal
                ' error handling. Only the adDate column SHIPOUTDATE gets the Resume Next wrapper.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)
                On Error Resume Next
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1
                On Error GoTo 0
            End If
            ProSinMdl01.FF1 = ""

            ' This probe works the other way round: finding PK01 leads to deletion, not to an
            ' append.
            ProSinMdl01.FF1 = ""
            For j = 0 To ProSinMdl01.Cat.Tables("PIRECORD").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("PIRECORD").Columns(j).Name = "PK01" Then ProSinMdl01.FF1 = "HAVE"
            Next j
            If ProSinMdl01.FF1 = "HAVE" Then
                ' When PK01 is present, PK01 through PK20 are all deleted in order with errors
                ' raised. If any one of PK02–PK20 is missing, the call stops at that Delete.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK01")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK02")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK03")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK04")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK05")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK06")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK07")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK08")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK09")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK10")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK11")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK12")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK13")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK14")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK15")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK16")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK17")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK18")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK19")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("PK20")
            End If
            ProSinMdl01.FF1 = ""
            ' PiRcChange reports the width of SHMK1. For example, a table made by the definition
            ' above has SHMK1 at 30, which gives "N", and a table whose SHMK1 is 20 wide gives
            ' "Y". PiRcChange is set only on this existing-table path, and a table without SHMK1
            ' raises here.
            If ProSinMdl01.Cat.Tables("PIRECORD").Columns("SHMK1").DefinedSize = 20 Then
                PiRcChange = "Y"
            Else
                PiRcChange = "N"
            End If
            ' The connection is closed and all shared catalog objects are cleared, so the next
            ' call starts with fresh ones.
            ProSinMdl01.CatConn.Close() '關閉資料庫
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        ElseIf Err.Number <> 0 Then
            ' The exception is taken from Err before On Error GoTo 0, because that statement
            ' resets Err and the error details would be lost.
            Dim ex As Exception = Err.GetException()
            On Error GoTo 0
            ' The connection is closed before the rethrow so the file is not left open. Cat is
            ' left set on this path.
            ProSinMdl01.CatConn.Close()
            ' Throw passes the original exception to the caller. The new-table steps are skipped.
            Throw ex
        Else '沒有問題則是新增加的表'
            ' Reaching this branch means Err.Number was 0, so the table and its columns and
            ' indexes were all written in one append.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close() '關閉資料庫
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            ' FirstOPenFile runs only for a newly created table, and only after the catalog
            ' connection has been closed and every shared catalog object cleared.
            ExpTableStru.FirstOPenFile()
        End If
    End Sub
End Module
