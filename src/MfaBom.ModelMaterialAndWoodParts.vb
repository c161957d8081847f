' Builds two Jet .MDB databases under ProdDir, each holding one table with the same name as its
' file, using ADOX to define columns and indexes over an ADODB connection. Both subs follow the
' same steps: create the password-protected file if Dir finds none, reopen it with the password,
' build a Table in memory, make every column nullable, add indexes, then append the table to the
' catalog. They share the module-level Mdb, strConn, Cat, CatConn and tbl, and overwrite them on
' each call. They read ProdDir and PSWD, which must be set before either sub runs.
Imports ADODB
Imports ADOX
Imports System.IO
Imports Microsoft.Office.Interop

Partial Module MfaBom

    ''' <summary>
    ''' Creates WMDMAT.MDB and its WMDMAT table. The code only ever appends a new table, so a column
    ''' added below never reaches a table that already exists in the file.
    ''' </summary>
    Public Sub ModelMaterialFile()
        ' Mdb names both the file and the table. ProdDir is joined to it with no separator, so
        ' "D:\prod\" gives "D:\prod\WMDMAT.MDB", and ProdDir must carry its own trailing
        ' backslash.
        Mdb = "WMDMAT"
        '檢查data dase是否存在
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            '設定connection string
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            '建立 Catalog物件及開資料庫
            Cat = New Catalog
            ' Catalog.Create makes the empty database file and opens a connection to it. The
            ' password in this string is set on the new file, so every later open must supply the
            ' same PSWD.
            Cat.Create(strConn)
            ' The connection that Create opened is closed and the catalog dropped, so the file
            ' isn't held open when it is reopened below.
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        '開Model Kind的設定

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New Catalog
        CatConn = New Connection
        ' All catalog work below runs over this connection, which passes the database password. A
        ' wrong path or password raises an error here, because On Error Resume Next is not yet in
        ' effect.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";", , , )
        ' Binding the catalog to the open connection is what makes Tables.Append write into this
        ' file.
        Cat.ActiveConnection = CatConn

        ' From here to the end of the sub, any runtime error is skipped and execution continues at
        ' the next statement. A failed column, index or table append therefore doesn't stop the
        ' sub, and the cleanup at the end still runs.
        On Error Resume Next

        ' The table is assembled in memory; its columns and indexes reach the database only when
        ' it is appended to the catalog.
        tbl = New Table
        With tbl
            ' Setting ParentCatalog lets provider-specific column properties, such as the nullable
            ' attribute set below, be assigned before the table is appended.
            .ParentCatalog = Cat
            .Name = Mdb
            '設定欄位備註說明欄
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 22)       '衣服描述代號

            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)     '品牌
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)     '年度

            ' The names are held as 25 fixed columns rather than in a child table, so a row holds
            ' at most 25 names of up to 30 characters each.
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱01
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱02
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱03
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱04
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱05
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱06
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱07
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱08
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱09
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱10
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱11
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱12
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱13
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱14
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱15
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱16
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱17
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱18
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱19
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱20
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱21
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱22
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱23
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱24
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)     '衣服名稱25

            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)      '主長
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)      '主寬
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)      '主高
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)      '內片長
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)      '內片寬
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)      '內片高
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)      '衣服淨重
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)      '衣服毛重
            .Columns.Append("RELA", ADOX.DataTypeEnum.adDouble, 12)      '輔料、釦子....(非布料屬於耗用材料)
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)      '總成本
            .Columns.Append("UNITQTY", ADOX.DataTypeEnum.adDouble, 10)      '每PCS單位
            .Columns.Append("LODRDTE", ADOX.DataTypeEnum.adDate, 10)      '最後更新成本日期
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adDouble, 10)      '現行訂單成本(CM)
            .Columns.Append("NOWDTE", ADOX.DataTypeEnum.adDate, 10)      '最後更新訂單成本日期(CM)
            ' Columns declared as adVarWChar with size 1, such as NWUNIT, DLRPU, CACBASE and
            ' CHKOK, hold at most one character. The schema doesn't restrict which characters are
            ' allowed.
            .Columns.Append("NWUNIT", ADOX.DataTypeEnum.adVarWChar, 1)       '現行訂單單位
            '   ADD BY 2014/10/06 增加(CM、KG、UNITDTE)欄位
            .Columns.Append("CSTCM", ADOX.DataTypeEnum.adDouble, 10)      '成本(CM)
            .Columns.Append("NOWCSTCM", ADOX.DataTypeEnum.adDouble, 10)      '現行成本(CM)
            .Columns.Append("NOWCMDTE", ADOX.DataTypeEnum.adDate, 10)      '最後更新成本日期(CM)
            .Columns.Append("CSTKG", ADOX.DataTypeEnum.adDouble, 10)      '成本(KG)
            .Columns.Append("NOWCSTKG", ADOX.DataTypeEnum.adDouble, 10)      '現行成本(KG)
            .Columns.Append("NOWKGDTE", ADOX.DataTypeEnum.adDate, 10)      '最後更新成本日期(KG)
            .Columns.Append("CSTUNIT", ADOX.DataTypeEnum.adDouble, 10)      '單位成本
            .Columns.Append("NOWUNITDTE", ADOX.DataTypeEnum.adDate, 10)      '最後更新成本日期(UNIT)
            .Columns.Append("DLRPU", ADOX.DataTypeEnum.adVarWChar, 1)       '成本幣別                        'DLRPU   成本幣別
            .Columns.Append("CURRENCY1", ADOX.DataTypeEnum.adDouble, 10)      '台幣匯率                              'CURRENCY1  台幣匯率
            .Columns.Append("CURRENCY2", ADOX.DataTypeEnum.adDouble, 10)      '美金匯率                              ' CURRENCY2  美金匯率
            .Columns.Append("CACBASE", ADOX.DataTypeEnum.adVarWChar, 1)       '概算成本依據                          'CACBASE  概算成本依據
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)       '概算成本分析                          'CACTYPE  概算成本分類
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)       '單位
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)       '育幼
            .Columns.Append("MINQTY", ADOX.DataTypeEnum.adDouble, 10)      '最低出貨量
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)     'ENTER FLAG

            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)     '需求量PS,進貨單,驗收單
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)    '已驗收進貨，進貨總數量指以驗收出庫
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)    '結存數量

            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)     '期初數量inventory=0開始時為期初數量
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)    '未驗收進貨之退貨數量

            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)  '總進貨約為庫存數量=進貨-領出
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)  '未驗收PS總數量
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)    '未驗收及已驗收總訂單數量

            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)   '訂購總數量 進貨單=訂購單=驗收總數量
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)   '入帳總數量
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)    '尚欠數量不足數量或多下數量
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)  '最後發貨記錄日期
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)    '現有數量=以入帳數量不含訂購數量
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)  '庫存銷貨數量
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)  '未發貨數量

            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)     '暫定數量總數量+    '新增 2012/03/06
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)     '總領出數     '新增 2012/03/06
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)  '最後發貨日期     '新增 2012/03/06
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)     '新進貨總數量   '新增 2012/03/06
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)     '已退貨總數量    '新增 2012/03/06
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)  '退貨日期    '新增 2012/03/06

            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)       '庫存存放位置A
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)       '庫存存放位置B
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)       '庫存存放位置C

            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)       '衣服仿名牌註記
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 1)       '軟體註記

            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)        '標準體單價

            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)       '訂購之加工廠
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記

            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)       '訂購編號

            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)       '有效編號
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)       '至有效迄

            ' Cost details come in five groups of four columns (COSTn, FCTYn, INSPn and an
            ' order-number column). Adding a sixth group means appending four more columns here.
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)     '需求成本
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)       '加工廠
            .Columns.Append("INSP1", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)       '工廠指示書號

            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)     '尚欠成本
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)       '加工廠2
            .Columns.Append("INSP2", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記2
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)       '工廠指示書號2

            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)     '最佳進貨成本
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)       '加工廠3
            .Columns.Append("INSP3", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記3
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)       '工廠指示書號3

            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)     '庫存成本單價
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)       '加工廠4
            .Columns.Append("INSP4", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記4
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)       '工廠指示書號4

            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)     '以發貨加權平均成本單價
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)       '加工廠5
            .Columns.Append("INSP5", ADOX.DataTypeEnum.adVarWChar, 1)       '檢驗報價註記5
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)       '工廠指示書號5

            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)       '註記1
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)       '註記2
            'ADD BY 2020/11/01

            'STEP 2.設定欄位允許空值

            For J As Integer = 0 To tbl.Columns.Count - 1
                ' Setting Attributes replaces them with adColNullable alone, so no column is
                ' required and a row can be inserted with any field left empty. The loop covers
                ' only the columns appended before it, so a new column must be appended above the
                ' loop.
                tbl.Columns.Item(J).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index is named after its column and keeps ADOX defaults, which allow duplicate
            ' values. DESCODE and CHO1 are the only indexed columns in this table.
            .Indexes.Append("DESCODE", "DESCODE")
            .Indexes.Append("CHO1", "CHO1")
        End With

        ' This is the step that actually creates the table. If it fails, the error is suppressed,
        ' the table isn't created and the sub continues to the cleanup.
        Cat.Tables.Append(tbl)

        ' Both branches do the same cleanup, so the outcome doesn't depend on the error number.
        ' The error is neither reported nor raised to the caller.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' Closing CatConn releases the file. The shared fields are then set to Nothing so they
            ' don't keep references to a closed connection.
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
    ''' <summary>
    ''' Creates WMDPARTS.MDB and its WMDPARTS table by the same steps as ModelMaterialFile. This
    ''' table has extra dimension, part-cost and schedule columns, and is indexed on MATNBR, OURNBR,
    ''' DESCODE and CHO1.
    ''' </summary>
    Public Sub WoodModelPartsList()
        ' This overwrites the shared Mdb, so after the sub returns the module-level fields refer
        ' to WMDPARTS rather than WMDMAT.
        Mdb = "WMDPARTS"

        ' Dir returns an empty string when no file matches, so the file is created only when it is
        ' missing. An existing file is reused and never rebuilt.
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            '設定connection string
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            '建立 Catalog物件及開資料庫
            Cat = New Catalog
            ' As in ModelMaterialFile, the password from PSWD is set when the file is created, and
            ' the Open call below must supply it.
            Cat.Create(strConn)
            ' The creation connection is closed so the file isn't held open during the reopen.
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If

        ' strConn is rebuilt here without the password. The Open call below passes its own string,
        ' which does include it.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New Catalog
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";", , , )
        ' Tables.Append writes through this binding into WMDPARTS.MDB.
        Cat.ActiveConnection = CatConn


        ' Errors are suppressed from here on, while the Open call above stays outside that scope
        ' and still raises on failure.
        On Error Resume Next

        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            ' The table takes the file's name, so each database file holds a table of the same
            ' name.
            .Name = Mdb
            '設定欄位備註說明欄

            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 30)          '資料編號

            .Columns.Append("TAILNBR", ADOX.DataTypeEnum.adVarWChar, 5)          '尾巴
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 30)         '自訂型體號
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)       '品牌
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)       '年度
            ' MODELKIND holds a single character.
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)       '衣服類型
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 22)       '衣服描述代號

            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱01
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱02
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱03
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱04
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱05
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱06
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱07
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱08
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱09
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱10
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱11
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱12
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱13
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱14
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱15
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱16
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱17
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱18
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱19
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱20
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱21
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱22
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱23
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱24
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)      '衣服名稱25

            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)       '主長
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)       '主寬
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)       '主高
            ' Each group of three doubles (MLEN/MWID/MHIG, PLEN/PWID/PHIG, GLEN/GWID/GHIG and
            ' TLEN/TWID/THIG) stores a length, width and height as separate columns.
            .Columns.Append("PLEN", ADOX.DataTypeEnum.adDouble, 10)       '阜長
            .Columns.Append("PWID", ADOX.DataTypeEnum.adDouble, 10)       '阜寬
            .Columns.Append("PHIG", ADOX.DataTypeEnum.adDouble, 10)       '阜高
            .Columns.Append("GLEN", ADOX.DataTypeEnum.adDouble, 10)       '吊長
            .Columns.Append("GWID", ADOX.DataTypeEnum.adDouble, 10)       '吊寬
            .Columns.Append("GHIG", ADOX.DataTypeEnum.adDouble, 10)       '吊高
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)      '內片長
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)      '內片寬
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)      '內片高
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)       '衣服淨重
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)       '衣服毛重
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)       '標準成本

            ' MANOWC sits beside MACST, giving each row both a current and a standard cost.
            ' PARTSCST and PARTSNOWC repeat that pair at the parts level.
            .Columns.Append("MANOWC", ADOX.DataTypeEnum.adDouble, 10)       'ADD '現行成本
            .Columns.Append("RELA", ADOX.DataTypeEnum.adDouble, 12)       '輔料、釦子....(非布料屬於耗用材料)
            .Columns.Append("WASTE", ADOX.DataTypeEnum.adDouble, 10)       '損耗
            .Columns.Append("PARTSNW", ADOX.DataTypeEnum.adDouble, 10)      '零件訂單
            .Columns.Append("PNWUNIT", ADOX.DataTypeEnum.adVarWChar, 1)       '零件訂購單位
            .Columns.Append("PARTSCST", ADOX.DataTypeEnum.adDouble, 10)       '標準成本
            .Columns.Append("PARTSNOWC", ADOX.DataTypeEnum.adDouble, 10)       '現行成本

            .Columns.Append("NOWDTE", ADOX.DataTypeEnum.adDate, 10)         '更新訂單
            .Columns.Append("CSTCM", ADOX.DataTypeEnum.adDouble, 10)      '成本(CM)
            .Columns.Append("CSTKG", ADOX.DataTypeEnum.adDouble, 10)      '成本(KG)
            .Columns.Append("DLRPU", ADOX.DataTypeEnum.adVarWChar, 1)       '成本幣別
            .Columns.Append("CURRENCY1", ADOX.DataTypeEnum.adDouble, 10)      '台幣匯率
            .Columns.Append("CURRENCY2", ADOX.DataTypeEnum.adDouble, 10)      '美金匯率
            .Columns.Append("CACBASE", ADOX.DataTypeEnum.adVarWChar, 1)       '概算成本依據
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)    '概算成本分析


            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)       '單位
            ' RESTNBR and the R-prefixed size, weight and shape columns describe a second
            ' specification stored in the same row.
            .Columns.Append("RESTNBR", ADOX.DataTypeEnum.adVarWChar, 22)       '詳細組成規格編號
            .Columns.Append("RLEN", ADOX.DataTypeEnum.adDouble, 10)       '主長
            .Columns.Append("RWID", ADOX.DataTypeEnum.adDouble, 10)       '主寬
            .Columns.Append("RHIG", ADOX.DataTypeEnum.adDouble, 10)       '主高
            .Columns.Append("RANW", ADOX.DataTypeEnum.adDouble, 10)       '衣服淨重
            .Columns.Append("RSHAPE", ADOX.DataTypeEnum.adVarWChar, 1)       '衣服型態
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)       '育幼
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)       'Entre重量&尺寸
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)       'Entre重量&尺寸
            ' Planned and actual start and finish dates are four separate adDate columns. The
            ' schema doesn't enforce any order between them.
            .Columns.Append("PREOPENDTE", ADOX.DataTypeEnum.adDate, 10)         '預定開始生產日訂單
            .Columns.Append("OPENDTE", ADOX.DataTypeEnum.adDate, 10)         '開始生產日訂單
            .Columns.Append("PREDONEDTE", ADOX.DataTypeEnum.adDate, 10)         '預定完成日訂單
            .Columns.Append("DONEDTE", ADOX.DataTypeEnum.adDate, 10)         '完成日訂單
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)       '註記A
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)       '註記B

            'STEP 2.設定欄位允許空值

            For J As Integer = 0 To tbl.Columns.Count - 1
                ' Every column is made nullable, as in ModelMaterialFile. Any new column must be
                ' appended above this loop for the attribute to apply to it.
                tbl.Columns.Item(J).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Four indexes are created, all with ADOX defaults that allow duplicates. MATNBR and
            ' OURNBR are indexed only in this table.
            .Indexes.Append("MATNBR", "MATNBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("DESCODE", "DESCODE")
            .Indexes.Append("CHO1", "CHO1")
        End With

        ' If the append fails, the error is suppressed and no table is created; the cleanup below
        ' still runs.
        Cat.Tables.Append(tbl)

        ' As in ModelMaterialFile, both branches release the same objects, so the error number
        ' doesn't change the result.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' Closing the shared connection releases WMDPARTS.MDB before the fields are cleared.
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
