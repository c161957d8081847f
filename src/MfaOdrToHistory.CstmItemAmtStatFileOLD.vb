' Builds the amount-statistics store for one customer code and order year: it makes the folder for
' that code if needed, creates a password-protected Jet database file there if it is missing, and
' then tries to add a TABLE1 with a fixed column layout and eight indexes. Para picks one of three
' root folders, ExpTableStru.MCSTM names the subfolder, and ExpOdrToHistory.OdrYear prefixes the
' file name. Results go into the shared fields ExpTableStru.DbsName, TblName and indx0 to indx7,
' and into the shared Cat, CatConn and tbl, which are released before returning. Para, DistDir,
' MCSTM and pswd must be set before the call.
Imports ADOX
Imports ADODB

Partial Module MfaOdrToHistory

    ''' <summary>
    ''' Builds the database path first, then the file, then the table, because each step relies on
    ''' the one before it; none of the working variables are declared here, so their values stay
    ''' visible to the rest of the program after the call.
    ''' </summary>
    Sub CstmItemAmtStatFileOLD()

        ' A missing year becomes an empty string. The file name then reduces to just "Amt.MDB"
        ' rather than carrying a year prefix.
        If ExpOdrToHistory.OdrYear = Nothing Then
            ExpOdrToHistory.OdrYear = ""
        End If

        ' The Para cases differ only in the root folder name. If Para matches none of them,
        ' DbsName and TblName keep whatever an earlier call left in them, and the code below works
        ' on that file.
        If Para = "TOTAL" Then
            ' Dir with vbDirectory returns the folder name when it exists and an empty string when
            ' it does not. MkDir makes only one level at a time, so the root folder has to be
            ' created before the customer subfolder inside it.
            If Trim(Dir(DistDir & "STATLTOTAL", vbDirectory)) = "" Then
                MkDir(DistDir & "STATLTOTAL")
            End If
            If Trim(Dir(DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM, vbDirectory)) = "" Then
                MkDir(DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM)
            End If
            ' DistDir is joined with no separator added, so it must end in a backslash. For
            ' example, DistDir "D:\Data\", MCSTM "C01" and an empty year give
            ' "D:\Data\STATLTOTAL\C01\Amt.MDB".
            ExpTableStru.DbsName = DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM & "\" & ExpOdrToHistory.OdrYear & "Amt.MDB"
            ExpTableStru.TblName = "TABLE1"
        End If

        If Para = "CSBUY" Then
            If Trim(Dir(DistDir & "STATLCSTM", vbDirectory)) = "" Then
                MkDir(DistDir & "STATLCSTM")
            End If
            ' Same two-level folder creation as the TOTAL case, but under STATLCSTM.
            If Trim(Dir(DistDir & "STATLCSTM\" & ExpTableStru.MCSTM, vbDirectory)) = "" Then
                MkDir(DistDir & "STATLCSTM\" & ExpTableStru.MCSTM)
            End If
            ExpTableStru.DbsName = DistDir & "STATLCSTM\" & ExpTableStru.MCSTM & "\" & ExpOdrToHistory.OdrYear & "Amt.MDB"
            ExpTableStru.TblName = "TABLE1"
        End If

        If Para = "FABUY" Then
            If Trim(Dir(DistDir & "STATLFCTY", vbDirectory)) = "" Then
                MkDir(DistDir & "STATLFCTY")
            End If
            ' Same two-level folder creation, under STATLFCTY.
            If Trim(Dir(DistDir & "STATLFCTY\" & ExpTableStru.MCSTM, vbDirectory)) = "" Then
                MkDir(DistDir & "STATLFCTY\" & ExpTableStru.MCSTM)
            End If
            ExpTableStru.DbsName = DistDir & "STATLFCTY\" & ExpTableStru.MCSTM & "\" & ExpOdrToHistory.OdrYear & "Amt.MDB"
            ExpTableStru.TblName = "TABLE1"
        End If

        ' An empty Dir result means the .MDB file does not exist yet. Catalog.Create then makes an
        ' empty database with pswd as its password. The connection that Create opens is closed at
        ' once so the file is not held open when it is reopened below.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & pswd & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog
        CatConn = New ADODB.Connection
        ' The database is reopened with the same password that was used to create it. The final -1
        ' leaves the ADO open options unspecified.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & pswd & ";", "", "", -1)
        Cat.ActiveConnection = CatConn
        ' From here on, any runtime error continues with the next statement. If the file already
        ' holds TABLE1 from an earlier run, the Append below fails instead of stopping the
        ' program, and control still reaches the cleanup at the end.
        On Error Resume Next
        tbl = New Table
        ' Nothing is written to the file while this block runs. The columns and indexes exist only
        ' in the in-memory Table object until Cat.Tables.Append is called.
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Columns are added in the order the table will show them. Any new column must be
            ' appended before the nullable loop further down so that it also gets that attribute.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8) '此处可增加字段
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            '客户代码
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            '汇率
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            '汇率栏2
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            '编订单日期
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            '分发日期
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            '我们的型号,用于查询和排序
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            '品牌
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            '型号1
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            ' DES1 to DES10 and DESP1 to DESP10 are two parallel sets of ten 30-character text
            ' fields.
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            '年份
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
            '零件英文名称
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
            '零件中文名称
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            '采购数量
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            '单位
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            '币种
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            '实际采购单价(单价栏2)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            '实际采购单价(单价栏1)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            '销售单价(成本价)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            '形式发票单价
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            '工厂代码
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            '工厂型号
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            '折扣
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            '每件用量
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            '物品总数量
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            '件数
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            '净重
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            '毛重
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 11)
            '按客户件数求总数（累加）
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 10)
            '备货总数
            .Columns.Append("ITMCOST", ADOX.DataTypeEnum.adDouble, 11)
            '每件总价格（不包括运杂费）
            .Columns.Append("TCOST", ADOX.DataTypeEnum.adDouble, 12)
            '所有总价格（不包括运杂费）
            .Columns.Append("ITMBUYAMT", ADOX.DataTypeEnum.adDouble, 11)
            '每件总金额（包括运杂费）
            .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adDouble, 12) '所有总金额（包括运杂费）  小于2147483647147.48364,可设11位整数，4位小数
            .Columns.Append("ITMPFTAMT", ADOX.DataTypeEnum.adDouble, 11) '每件总金额  小于10000000000.8000,可设11位整数，1位小数
            .Columns.Append("TPFTAMT", ADOX.DataTypeEnum.adDouble, 11) '所有总金额  小于10000000000.8000,可设11位整数，1位小数
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Goes through every appended column by position and marks it nullable. This lets rows
            ' be inserted with any field left empty.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                '设置字段属性,ColumnAttributesEnum.adColFixed为固定长度,adColNullable为可为空
            Next i
            '###############################################
            ExpTableStru.indx0 = New Index
            ' Each index object is kept in an ExpTableStru field, so it stays reachable after this
            ' routine returns.
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)
            '###############################################
            ExpTableStru.indx1 = New Index
            ' A composite index on PINUMBER followed by ORCN, so lookups by PINUMBER can use it.
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
            '###############################################
            ExpTableStru.indx2 = New Index  ' New索引
            With ExpTableStru.indx2
                .Name = "NBRCSTM"
                ' Keys on NBR, then CSTM, then NODRDTE. Within each NBR and CSTM pair, rows come
                ' out with the latest order date first because of the descending sort set below.
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)
            '###############################################
            ExpTableStru.indx3 = New Index  ' New索引
            With ExpTableStru.indx3
                .Name = "OURNBRCSTM"
                ' Same layout as NBRCSTM, keyed on OURNBR instead.
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)
            '###############################################
            ExpTableStru.indx4 = New Index  ' New索引
            With ExpTableStru.indx4
                .Name = "PINBRCSTM"
                ' Same layout again, keyed on PINBR.
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)

            '###############################################
            ExpTableStru.indx5 = New Index  ' New索引
            With ExpTableStru.indx5
                .Name = "FCTYNBRCSTM"
                ' Same layout again, keyed on the factory's item number FCTYNBR.
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx5)

            '###############################################
            ExpTableStru.indx6 = New Index  ' New索引
            With ExpTableStru.indx6
                ' A single-column index sorted descending, so scans through it return the largest
                ' TBUYAMT values first.
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adVarWChar)
                .Columns("TBUYAMT").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx6)
            '###############################################
            ExpTableStru.indx7 = New Index  ' New索引
            With ExpTableStru.indx7
                ' Likewise a descending index on TQTY, putting the highest accumulated quantities
                ' first.
                .Name = "TQTY"
                .Columns.Append("TQTY", ADOX.DataTypeEnum.adVarWChar)
                .Columns("TQTY").SortOrder = ADOX.SortOrderEnum.adSortDescending  ' 降序.    ' Ascending 升序
            End With
            tbl.Indexes.Append(ExpTableStru.indx7)
        End With
        ' Only this call writes the table and all of its indexes into the database file. An error
        ' raised here is recorded in Err, and because of Resume Next the code carries on.
        Cat.Tables.Append(tbl)
        ' The code -2147217857 is the one tested for here. Either branch then drops the table
        ' object, closes the connection and releases the catalog, so the .MDB file is not left
        ' open for the next call.
        If Err.Number = -2147217857 Then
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
