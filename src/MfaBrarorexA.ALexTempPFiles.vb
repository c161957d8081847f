' Builds two Jet database files in a temporary directory, each holding one table named TABLE1 with
' the same wide set of product, order, stock, purchase and inspection columns. Both routines
' follow the same order: create the password-protected file if it is missing, open it with the
' shared password through a module-level ADODB connection, describe the table through module-level
' ADOX objects, then append it and release everything. They share the module fields ExpTableStru,
' strConn, cat, CatConn and tbl, so they must not run at the same time. Only the file name
' differs: PLODR here and PMODR in the second routine.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.Office.Core
Imports VB = Microsoft.VisualBasic
Imports ADOX
Partial Module MfaBrarorexA
    ''' <summary>
    ''' Creates the PLODR database and its TABLE1 if needed. It leaves ExpTableStru holding that
    ''' file path and table name for whatever runs next.
    ''' </summary>
    Sub ALexTempPLodrFile()
        ' The path is a plain concatenation, so PrdTempDir must end with a path separator. For
        ' example, a directory "C:\Tmp\" and a name "LODR" give "C:\Tmp\LODR.MDB".
        ExpTableStru.DbsName = PrdTempDir & PLODR & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so the file is created only
        ' when it is absent. An existing file is reused as it is and is never recreated or
        ' emptied.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' Putting the database password in the create string stores it in the new file.
            ' Because of this, every later open must supply the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            cat = New ADOX.Catalog
            ' Catalog.Create writes a new empty Jet database at the Data Source path. It runs
            ' before any error trap is set, so a failure here, such as a missing directory, goes
            ' to the caller.
            cat.Create(strConn)
            ' The creating catalog is dropped at once. The code below opens the file again through
            ' its own explicit connection.
            cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The connection is opened with the password, so an existing file protected with a
        ' different password fails here. Since On Error Resume Next has not been set yet, that
        ' failure stops this routine and goes to the caller before any table work begins.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection lets the table appended below be written into
        ' this file.
        cat.ActiveConnection = CatConn
        ' From here to the end of the routine, any failing statement is skipped and execution
        ' moves to the next line. This applies to column appends, index appends, the table append
        ' and the cleanup, and none of them raises an error to the caller.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            ' Setting ParentCatalog before adding columns ties the new table and its columns to
            ' this provider, so column properties such as Attributes can be set on them.
            .ParentCatalog = cat
            .Name = ExpTableStru.TblName
            ' For adVarWChar columns the third argument is the maximum number of characters. For
            ' adDouble and adDate columns the provider uses its own fixed storage size.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)                '檔號
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)             '訂單號
            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)              '訂單內碼
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)             '產品號碼
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)             '型號
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)             '品名
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)               '世代
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)                'A:自產  B:外購  SPACE:外購自產
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)                 '成品之MRP 、 PMC 、採購
            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)             '有無BOM
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)            '成品的狀態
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
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)                   '數量
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)                  '訂單量
            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adDouble, 7)                 '出貨(船)
            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)              '計算成品庫存有預留否，有則為'Y'
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)                   '庫存量
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adDouble, 7)                  '預留庫存
            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)                '表未確認是否用
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)             '庫存訂單
            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adDouble, 7)                  '成品請購量
            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adDouble, 7)                 'PCB請購量
            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adDouble, 7)                 '零件請購量
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)                 '零件庫存量
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)                '單位
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)               '採購單位
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)                  '請購/採購單位數
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)                  '裝箱量
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)                    '成品淨重
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)                    '成品毛重
            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)               '幣別
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)                 '匯率
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)                  '報價
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)                   '單價
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)                '單價_未稅
            ' PSTA holds a single status character, 0 to 3, as the comment lines below list. The
            ' column itself does not restrict the value to those four.
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)                '0.成品無零件庫存(默認)
            '1.成品有零件庫存
            '2.成品有零件庫存，零件有請購訂單
            '3.成品有零件庫存，零件有採購訂單
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)                  '成本   
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)               '庫存成本         
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)                '自產廠  
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)            '自產廠製令號     
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)             '採購單號
            ' INDTE and INSDT are the only date columns. The rest are text or double values.
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)                  '入庫期
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)             '稽查單號
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)                  '稽查日                   
            .Columns.Append("INSQ", ADOX.DataTypeEnum.adDouble, 7)                  '稽查量
            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)              '採購單種類。空白:庫存採購 A:預算變更 D:追加生產品預算 E:追加產品預算
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)              '庫存採購類別。空白:庫存累加 Y:庫存取代
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)                   '到貨差異
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)                '到貨
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)                '已到貨
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)                '退庫
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)                '已退庫
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adDouble, 7)                '暫收量
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)                 '批號計算
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adDouble, 2)                '批號計算_暫收量
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)               '計算庫存量之流程記號   
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)                '計算到貨量之流程記號     
            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)                '計算訂單量之流程記號   
            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)               '計算請購量之流程記號  
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)                '計算包材之流程記號    
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)               '計算稽查量之流程記號   
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)              '有否下載本公司報表之模品標記號
            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)            '稽查單
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)              '入庫單
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)               '入庫編號
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)               '包材採購單
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 5)                  '序號
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)                 '參考檔序號
            ' This runs after every column has been appended, so Columns.Count covers the whole
            ' list. Adding a new column after this loop would leave that column with default
            ' attributes.
            For i As Integer = 0 To .Columns.Count - 1
                ' Assigning the attribute replaces any earlier flags and makes every column
                ' optional. For example, an insert that supplies only NBR and QTY leaves the other
                ' fields Null instead of failing.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' Each index is a single-column index named after its column. None is declared unique
            ' or primary, so duplicate ITMREC, PRONBR, NBR, OURNBR or GRADE values are accepted.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("GRADE", "GRADE")
        End With
        ' The table, with its columns and indexes, is written to the file only at this point. When
        ' TABLE1 already exists in a reused file, the append fails, the error is swallowed, and
        ' the existing table keeps its old structure.
        cat.Tables.Append(tbl)
        ' Both branches do the same cleanup. Whether or not this error number is present, the
        ' table, the connection and the catalog are released, and the routine returns without
        ' raising anything.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' The connection must be closed before the file can be reopened or replaced elsewhere,
            ' because Jet keeps the file in use while a connection is open.
            CatConn.Close()
            CatConn = Nothing
            cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            cat = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the PLODR routine, aimed at the PMODR file. It gives that file a TABLE1
    ''' with an identical column list, nullability and indexes, so rows can move between the two
    ''' tables field for field.
    ''' </summary>
    Sub ALexTempPModrFile()
        ' This overwrites the ExpTableStru path set by the PLODR routine. After this call, the
        ' shared structure points at the PMODR file.
        ExpTableStru.DbsName = PrdTempDir & PMODR & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        ' As before, an existing PMODR file is left untouched, and only the table append below can
        ' add anything to it.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            cat = New ADOX.Catalog
            cat.Create(strConn)
            cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The open uses the same PSWD as the create above. A file made with another password stops
        ' the routine here, before the error trap is set.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        cat.ActiveConnection = CatConn
        ' Errors from this line on are skipped silently, just as in the PLODR routine.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            .ParentCatalog = cat
            .Name = ExpTableStru.TblName
            ' The column order and sizes here must stay in step with the PLODR table. Code that
            ' copies rows between the two files by position or name depends on both schemas
            ' matching.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)                '流水號
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)               '檔號
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)             '訂單號
            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)             '訂單內碼
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)            '產品號碼
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)            '型號
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)            '品名
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)             '世代
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)              'A:自產  B:外購
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)               '成品之MRP 、 PMC 、採購
            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)           '有無BOM
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)          '成品的狀態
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
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)                  '數量
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)                 '訂單量
            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adDouble, 7)                '出貨(船)
            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)            '計算成品庫存有預留否，有則為'Y'
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)                  '庫存量
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adDouble, 7)                 '預留庫存
            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)              '表未確認是否用
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)         '庫存訂單
            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adDouble, 7)                 '成品請購量
            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adDouble, 7)                'PCB請購量
            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adDouble, 7)                '零件請購量
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)                '零件庫存量
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)              '單位
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)             '採購單位
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)                '請購/採購單位數
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)                 '裝箱量
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)                   '成品淨重
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)                   '成品毛重
            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)             '幣別
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)                '匯率
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)                 '報價
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)                  '單價
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)               '單價_未稅
            ' PSTA uses the same four status codes as in the PLODR table.
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)              '0.成品無零件庫存(默認)
            '1.成品有零件庫存
            '2.成品有零件庫存，零件有請購訂單
            '3.成品有零件庫存，零件有採購訂單
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)                '成本   
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)             '庫存成本         
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)             '自產廠  
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)         '自產廠製令號     
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)         '採購單號
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)              '入庫期
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)        '稽查單號
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)             '稽查日                   
            .Columns.Append("INSQ", ADOX.DataTypeEnum.adDouble, 7)                 '稽查量
            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)            '採購單種類。空白:庫存採購 A:預算變更 D:追加生產品預算 E:追加產品預算
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)            '庫存採購類別。空白:庫存累加 Y:庫存取代
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)                  '到貨差異
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)               '到貨
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)               '已到貨
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)               '退庫
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)               '已退庫
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adDouble, 7)               '暫收量
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)                 '批號計算
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adDouble, 2)                '批號計算_暫收量
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)             '計算庫存量之流程記號   
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)              '計算到貨量之流程記號     
            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)              '計算訂單量之流程記號   
            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)             '計算請購量之流程記號  
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)              '計算包材之流程記號    
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)             '計算稽查量之流程記號   
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)            '有否下載本公司報表之模品標記號
            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)         '稽查單
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)           '入庫單
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)           '入庫編號
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)           '包材採購單
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 5)                '序號
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)               '參考檔序號
            ' This loop comes after the last column append, so every column, CSREC included,
            ' becomes nullable.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' These are the same five non-unique single-column indexes as in the PLODR table,
            ' created only if the table itself is new.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("GRADE", "GRADE")
        End With
        ' The new table is committed to the PMODR file here. If TABLE1 already exists, the append
        ' is skipped without notice and the existing definition stays.
        cat.Tables.Append(tbl)
        ' Cleanup is identical in both branches, so the module-level table, connection and catalog
        ' are always cleared before the routine returns.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' Closing releases the PMODR file so that other code can open it with its own
            ' connection afterwards.
            CatConn.Close()
            CatConn = Nothing
            cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            cat = Nothing
        End If
    End Sub

End Module
