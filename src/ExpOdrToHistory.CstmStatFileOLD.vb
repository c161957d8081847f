' Prepares a Jet .MDB statistics file for one customer code and one report kind, creating the
' folders, the database file and its TABLE1 layout when they are missing. Module-level settings
' drive it: SOFTTYPE picks one of two folder layouts, TODES picks the report folder, MCSTM names
' the customer subfolder or file, and OdrYear or CacPeriods names the file. The chosen path and
' table name are left in the module-level DbsName and TblName. The catalog, connection, table and
' index objects are also module-level, and the table, catalog and connection are released before
' returning. Errors raised once table building starts are skipped, so a failed append does not
' stop the caller.
Imports ADODB
Partial Module ExpOdrToHistory
    Public Sub CstmStatFileOLD()
        ' A Nothing period becomes the current year from Year(Today()); only the non-MFA paths
        ' read CacPeriods, while the MFA paths name the file by OdrYear.
        If CacPeriods = Nothing Then CacPeriods = Year(Today())
        ' MFA layout is DistDir\<report folder>\<MCSTM>\<OdrYear>.MDB, one folder per customer
        ' code. If TODES matches none of the four values tested, DbsName and TblName keep whatever
        ' they held before this call.
        If SOFTTYPE = "MFA" Then
            If TODES = "TOTAL" Then
                ' Dir with attribute 16 (directory) returns an empty string when the folder is
                ' absent. The parent is checked and made before the child because MkDir creates
                ' only one level at a time.
                If Trim(Dir(DistDir & "STATLTOTAL", 16)) = "" Then MkDir(DistDir & "STATLTOTAL")
                If Trim(Dir(DistDir & "STATLTOTAL\" & MCSTM, 16)) = "" Then MkDir(DistDir & "STATLTOTAL\" & MCSTM)
                DbsName = DistDir & "STATLTOTAL\" & MCSTM & "\" & OdrYear & ".MDB"
                TblName = "TABLE1"
            End If
            If TODES = "CSBUY" Then
                If Trim(Dir(DistDir & "STATLCSTM", 16)) = "" Then MkDir(DistDir & "STATLCSTM")
                If Trim(Dir(DistDir & "STATLCSTM\" & MCSTM, 16)) = "" Then MkDir(DistDir & "STATLCSTM\" & MCSTM)
                DbsName = DistDir & "STATLCSTM\" & MCSTM & "\" & OdrYear & ".MDB"
                TblName = "TABLE1"
            End If
            If TODES = "FABUY" Then
                If Trim(Dir(DistDir & "STATLFCTY", 16)) = "" Then MkDir(DistDir & "STATLFCTY")
                If Trim(Dir(DistDir & "STATLFCTY\" & MCSTM, 16)) = "" Then MkDir(DistDir & "STATLFCTY\" & MCSTM)
                DbsName = DistDir & "STATLFCTY\" & MCSTM & "\" & OdrYear & ".MDB"
                TblName = "TABLE1"
            End If
            ' SFCTYBUY is handled only in the MFA layout; the other layout has no branch for it.
            If TODES = "SFCTYBUY" Then
                If Trim(Dir(DistDir & "STATSFCTY", 16)) = "" Then MkDir(DistDir & "STATSFCTY")
                If Trim(Dir(DistDir & "STATSFCTY\" & MCSTM, 16)) = "" Then MkDir(DistDir & "STATSFCTY\" & MCSTM)
                DbsName = DistDir & "STATSFCTY\" & MCSTM & "\" & OdrYear & ".MDB"
                TblName = "TABLE1"
            End If
        Else
            ' In this layout the folders sit under DistDir plus the trimmed NETORSIN name, which
            ' must already exist because only the report folder is made here. TOTAL puts the
            ' customer code into the file name instead of a subfolder, e.g. MCSTM "A01" with
            ' CacPeriods 15 gives STATTOTAL\A0115.MDB.
            If TODES = "TOTAL" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL", 16)) = "" Then MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL")
                DbsName = DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If
            ' CSBUY and FABUY keep a per-customer subfolder as in the MFA layout, but name the
            ' file by CacPeriods.
            If TODES = "CSBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM", 16)) = "" Then MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM")
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM, 16)) = "" Then MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM)
                DbsName = DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If
            If TODES = "FABUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY", 16)) = "" Then MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY")
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM, 16)) = "" Then MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM)
                DbsName = DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If
        End If

        ' With vbNormal, Dir finds only a plain file, so a missing database is created first.
        ' Catalog.Create builds an empty Jet 4.0 file protected by PSWD and leaves a connection
        ' open on it, which is closed at once so the file can be opened again below.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" _
            & "Data Source=" & DbsName & ";" _
            & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        ' A fresh catalog is bound to an explicitly opened connection, so the schema changes that
        ' follow go into the file named by DbsName whether it was just created or already existed.
        Cat = New ADOX.Catalog
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" _
                                   & "data source=" & DbsName & ";" _
                                   & "Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn

        ' From here on every error is skipped, so a failing column, index or table append lets the
        ' next line run instead of stopping the sub; Err.Number holds the last error raised.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10) '訂單交期
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10) '交付日
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22) '主件料號
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22) '客戶主件料號
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22) '客戶料號
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15) '品牌
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15) 'Odr_SpecA
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15) 'Odr_SpecB
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15) 'Odr_Year
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30) '品名
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30) '規格
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5) '訂單筆數
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7) '數量
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5) '單位代號
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1) '幣值代號
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10) '報價單價
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10) '單價
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10) '成本
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10) 'PI單成本
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8) '廠商代號
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22) '廠商料號
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5) '折數
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5) '箱入數
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6) '件數
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6) '淨重
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6) '毛重
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 11) '總數量
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 10) '總已交數量
            .Columns.Append("ITMCOST", ADOX.DataTypeEnum.adDouble, 11) '單項成本
            .Columns.Append("TCOST", ADOX.DataTypeEnum.adDouble, 12) '總成本
            .Columns.Append("ITMBUYAMT", ADOX.DataTypeEnum.adDouble, 11) '單項採購金額
            .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adDouble, 12) '總採購金額
            .Columns.Append("ITMPFTAMT", ADOX.DataTypeEnum.adDouble, 11) '單項預定利潤
            .Columns.Append("TPFTAMT", ADOX.DataTypeEnum.adDouble, 11) '總預定利潤
            .Columns.Append("ITMSHIPAMT", ADOX.DataTypeEnum.adDouble, 11) '單項已交金額
            .Columns.Append("TSHIPAMT", ADOX.DataTypeEnum.adDouble, 12) '總已交金額
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ITMSHIPCOST", ADOX.DataTypeEnum.adDouble, 12) '單項已交成本
            .Columns.Append("TSHIPCOST", ADOX.DataTypeEnum.adDouble, 12) '總已交成本
            .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7) '訂單匯率
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3) '採購幣別
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1) '公制英制
            ' Every column is marked nullable so rows can be inserted with any subset of fields
            ' filled. Assigning the attribute replaces any other attribute flags the column had.
            For X As Integer = 0 To tbl.Columns.Count - 1
                .Columns(X).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Index columns are named after columns appended above, so each name must match one of
            ' them. None of these indexes sets Unique, so duplicate keys are allowed.
            indx0 = New ADOX.Index
            With indx0
                .Name = "NBRPINO"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0, System.Reflection.Missing.Value)

            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1, System.Reflection.Missing.Value)

            ' This index and the next two pair a part number column with CSTM and sort NODRDTE
            ' descending. Within one part and customer, the latest order date comes first when
            ' rows are read in index order.
            indx2 = New ADOX.Index
            With indx2
                .Name = "NBRCSTM"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2, System.Reflection.Missing.Value)

            indx3 = New ADOX.Index
            With indx3
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3, System.Reflection.Missing.Value)

            indx4 = New ADOX.Index
            With indx4
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4, System.Reflection.Missing.Value)

            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5, System.Reflection.Missing.Value)

            ' The single-column descending indexes on TBUYAMT and TQTY let rankings by total
            ' purchase amount or total quantity read the largest values first.
            indx6 = New ADOX.Index
            With indx6
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("TBUYAMT").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx6, System.Reflection.Missing.Value)

            indx7 = New ADOX.Index
            With indx7
                .Name = "TQTY"
                .Columns.Append("TQTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("TQTY").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx7, System.Reflection.Missing.Value)
        End With

        ' Appending writes the table with its columns and indexes into the file. If this fails,
        ' for instance because a table named TblName is already there, the error is skipped.
        Cat.Tables.Append(tbl)

        ' Both branches do the same cleanup. They close the connection opened above and drop the
        ' table and catalog objects, so the file is released whichever error number is left.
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
