''' <summary>
''' Makes sure a password-protected Jet database file named after MatTurn exists in ProdDir2, and
''' that it holds a material table of the same name with a fixed schema and lookup indexes.
''' TestMatList creates the file only when Dir cannot find it. It then opens an ADODB connection
''' with PSWD, binds an ADOX catalog to it, builds the whole table definition in memory and appends
''' it to the catalog in one step. Errors during the build are suppressed, and a table that already
''' exists is left untouched. In both outcomes the shared Cat, CatConn and tbl objects are closed or
''' released, so the routine can be called again.
''' </summary>
Module MfaBom
    ''' <summary>
    ''' Round number that selects which MAT database file is used; TestMatList overwrites it with 1
    ''' on every call, so a value set before the call has no effect here.
    ''' </summary>
    Public MatTurn As Double
    ''' <summary>
    ''' Idempotent setup: running it against a folder that already has the file and table changes
    ''' nothing in them, so it can run at every start without duplicating data.
    ''' </summary>
    Public Sub TestMatList()
        MatTurn = 1
        ' Str puts a leading space before positive numbers, so Str(1) gives " 1"; Trim strips that
        ' space and Mdb becomes "MAT1", giving the file MAT1.MDB.
        Mdb = "MAT" & Trim(Str(MatTurn))
        ' Dir returns an empty string when no Normal file matches the path, so the database is
        ' created only on the first run in a given ProdDir2; an existing file is reused with
        ' whatever data it holds.
        If Trim(Dir(ProdDir2 & Mdb & ".MDB", FileAttribute.Normal)) = "" Then '--- 目前跳碟數目
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir2 & Mdb & ".MDB;" & _
             "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Create makes a new empty .MDB, and the Database Password in the connection string is
            ' set as that file's password, which is why the later Open must supply the same PSWD.
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn) '--- 建立資料庫
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir2 & Mdb & ".MDB;"
        ' A fresh catalog is needed because the one used for creation was released above; this one
        ' is bound to an open connection rather than created from a string.
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        ' The password must match the one given at creation, otherwise Open fails; this call comes
        ' before On Error Resume Next, so a failure here is raised to the caller rather than
        ' swallowed.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir2 & Mdb & ".MDB;" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Setting ActiveConnection lets the catalog read and modify the schema of the open file,
        ' which Cat.Tables.Append relies on below.
        Cat.ActiveConnection = CatConn    '--- 建立可讀的catalog

        ' From here on every runtime error is skipped and execution continues with the next
        ' statement, so a bad column or index definition does not stop the routine; its only trace
        ' is Err.Number checked after the append.
        On Error Resume Next
        ' The table is assembled entirely in memory; nothing is written to the file until
        ' Cat.Tables.Append at the end.
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            ' The table takes the same name as the file, so MAT1.MDB holds a table named MAT1.
            .Name = Mdb
            ' For adVarWChar columns the third argument is the maximum length in characters, so
            ' MATNBR holds up to 22.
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
            ' Twenty-five name columns MATNME01 to MATNME25 follow with identical type and length;
            ' code that fills them by building the name from a counter must stay within 01 to 25.
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30) '--- 2017/7/17 材料名稱一到八 從ssf 移過來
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
            ' The dimension and weight columns are adDouble; for fixed-size numeric types the
            ' defined size argument does not set the storage size the way it does for text.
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
            ' Most of these flag columns hold a single character, so a code longer than one
            ' character cannot be stored in them.
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)   '機種字頭
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1) '物料狀態
            .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)    '地區
            .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30) '更換
            .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1) '機組種類
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)     '實體價目
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)       '單價單位
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)        '屬性
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)        '材料高低階
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)       '材料第一階
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)          '生產輔助工具
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)        '包材
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)         '需訂貨量
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)        '已採購量
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)        '庫存量
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)      '現庫存量
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)     '低階現庫存量
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)      '可用庫存量
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)      '規劃可用量
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)        '已訂購量
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)      '預定訂購量
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)       '已訂未交量
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)        '已交量
            ' Date columns such as LINDTE, LODTE and RTNDTE use adDate, so the values written to
            ' them must be convertible to a date.
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)      '出入庫
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)       '生產線入庫
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)       '倉庫入庫
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)       '客戶屋入庫
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)        '生產線產出
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)        '客戶屋出貨
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)       '最晚一筆進出庫時間
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)      '不良品退回數量
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)        '銷退數量
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)       '銷退時間
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)       '庫退
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)

            ' The five supplier slots repeat the same four-column pattern: cost, FCTY code, INSP
            ' flag and a supplier number (FANBR to FENBR), followed by a parallel TW-prefixed set
            ' of the same five slots.
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)                '優先廠商
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)                'P1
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
            .Columns.Append("INSP5", ADOX.DataTypeEnum.adVarWChar, 1)               'P5
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)

            ' CHO1 is single-character and is indexed below, so lookups filtering on this
            ' recommendation flag can use the index.
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)        '最佳推薦1、2
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("NOBUYMAT", ADOX.DataTypeEnum.adVarWChar, 1)    '不再採購
            ' The TW set mirrors COST1 to FENBR column for column, so code reading slot n in one
            ' set can read slot n in the other with the same suffix.
            .Columns.Append("TWCOST1", ADOX.DataTypeEnum.adDouble, 10)      '台幣P1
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
            .Columns.Append("TWINSP5", ADOX.DataTypeEnum.adVarWChar, 1)             '台幣P5
            .Columns.Append("TWFENBR", ADOX.DataTypeEnum.adVarWChar, 22)

            ' IMPCNTY is one of the wider text fields at 20 characters, while STDPKQ is numeric so
            ' that pack quantities can be used in arithmetic.
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)            '產地
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)                '標準包裝量

            ' The CHK-prefixed quantity and date columns sit alongside the base columns of the
            ' same name (ACQ, ODRQ, STKQ and so on) as a second set of values, each with the same
            ' type as its counterpart.
            .Columns.Append("CHKACQ", ADOX.DataTypeEnum.adDouble, 11)              '需訂貨量
            .Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)             '已訂購量
            .Columns.Append("CHKSTKQ", ADOX.DataTypeEnum.adDouble, 11)             '庫存量
            .Columns.Append("LSTKQDTE", ADOX.DataTypeEnum.adDate, 10)             '入生產線時間
            .Columns.Append("HSTKQDTE", ADOX.DataTypeEnum.adDate, 10)             '入倉庫時間
            .Columns.Append("LPHQDTE", ADOX.DataTypeEnum.adDate, 10)               '出生產線時間
            .Columns.Append("CHKLSTKQ", ADOX.DataTypeEnum.adDouble, 11)            '生產線入庫
            .Columns.Append("CHKLPHQ", ADOX.DataTypeEnum.adDouble, 11)             '生產線產出
            ' Times are stored as text of up to 6 characters, separate from the date columns, so
            ' hours and minutes are not part of LPHQDTE or LSTKQDTE.
            .Columns.Append("LPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)                  '進生產線時間(時分)
            .Columns.Append("LSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)                  '出生產線時間(時分)
            .Columns.Append("CHKLPHQDTE", ADOX.DataTypeEnum.adDate, 10)             '入生產線時間
            .Columns.Append("CHKLSTKQDTE", ADOX.DataTypeEnum.adDate, 10)             '入生產線時間
            .Columns.Append("CHKLPHQTIME", ADOX.DataTypeEnum.adVarWChar, 6)                  '進生產線時間(時分)
            .Columns.Append("CHKLSTKQTIME", ADOX.DataTypeEnum.adVarWChar, 6)                  '出生產線時間(時分)
            .Columns.Append("CHKRTNQ", ADOX.DataTypeEnum.adDouble, 11)             '庫退數量
            .Columns.Append("CHKBADQ", ADOX.DataTypeEnum.adDouble, 11)             '不良品
            .Columns.Append("MAKEMRP", ADOX.DataTypeEnum.adVarWChar, 1)               '自製委外
            .Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)               '自製之材料高低階
            .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 22)              '自製品號
            .Columns.Append("MKLOW2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CHKMOREQ", ADOX.DataTypeEnum.adDouble, 11)

            .Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)               '屑料
            .Columns.Append("CHKSCRAP", ADOX.DataTypeEnum.adDouble, 11)

            ' These limit pairs are all adDouble, so they accept fractional quantities.
            .Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)               '訂購量上限
            .Columns.Append("CHKLESSODRQ", ADOX.DataTypeEnum.adDouble, 11)            '訂購量下限
            .Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)               '實要訂購量上限
            .Columns.Append("CHKLESSACQ", ADOX.DataTypeEnum.adDouble, 11)            '實要訂購量下限

            .Columns.Append("MOREQ", ADOX.DataTypeEnum.adDouble, 11)


            Dim i As Integer
            ' The loop runs after every column has been appended, so it covers all of them; a
            ' column added after the loop would not get the nullable attribute. Setting Attributes
            ' must happen before the table is appended to the catalog.
            For i = 0 To tbl.Columns.Count - 1
                ' Without adColNullable a Jet column created this way would reject rows that leave
                ' it empty, so inserts filling only some fields would fail.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next     '--- 可放null 值
            ' No index sets Unique or PrimaryKey, and ADOX leaves both False by default, so
            ' duplicate MATNBR and other key values are accepted.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "MATNBR"
                ' Index columns are referenced by name, and the name must match a column appended
                ' above; the 0 size is passed because the index only needs the column name.
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)   '--- 建出index加到tbl內
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)   '--- 建出index加到tbl內
            indx2 = New ADOX.IndexClass
            With indx2
                .Name = "DESCODE"
                .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)   '--- 建出index加到tbl內
            indx3 = New ADOX.IndexClass
            With indx3
                .Name = "MATCODE"
                .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)   '--- 建出index加到tbl內

            indx4 = New ADOX.IndexClass
            With indx4
                .Name = "CHO1"
                .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)   '--- 建出index加到tbl內
            indx5 = New ADOX.IndexClass
            With indx5
                ' In a composite index the column order matters: MATNOLOW1 sorts by MATNBR first,
                ' then MKLOW1, so it also serves lookups on MATNBR alone.
                .Name = "MATNOLOW1"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)   '--- 建出index加到tbl內

            indx6 = New ADOX.IndexClass
            With indx6
                ' GMKNOLOW1 pairs GMAKENBR with MKLOW1 in that order, supporting lookups by
                ' GMAKENBR alone or by both.
                .Name = "GMKNOLOW1"
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MKLOW1", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)   '--- 建出index加到tbl內

            indx7 = New ADOX.IndexClass
            With indx7
                ' MATGMKNO orders by MATNBR and then GMAKENBR. It overlaps the MATNBR index on its
                ' first column but also covers searches on both fields.
                .Name = "MATGMKNO"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)   '--- 建出index加到tbl內
        End With
        ' This one call writes the table, all its columns and all eight indexes to the file. If a
        ' table with this name already exists, the existing table keeps its old schema, so columns
        ' added to this definition do not reach files created earlier.
        Cat.Tables.Append(tbl)  '--- 將tbl 加到cat資料庫內
        ' Err.Number holds the last error raised since On Error Resume Next, which is not
        ' necessarily from the append itself. The existing comment treats this code as "table
        ' already exists".
        If Err.Number = -2147217857 Then    '--- 如果資料表已存在則跳過
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
