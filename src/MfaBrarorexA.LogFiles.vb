' Sets up Jet (.MDB) log databases through ADOX. One routine builds a per-material comparison log
' under ProdDir2\ITEMLOG, and the other builds a date-based auto-calculation log under ProdDir.
' Each routine creates the password-protected database file with Catalog.Create if the file is
' missing, then reopens it with an ADODB connection. It defines TABLE1 with its columns and
' indexes in memory and appends it to the catalog. Both routines work through shared module
' variables (DbsName, TblName, strConn, Cat, CatConn, tbl, indx0 to indx4, PSWD), which each call
' overwrites, so the two routines must not overlap.
Imports System
Imports System.IO
Imports System.DateTime
Imports ADOX
Imports System.Data.OleDb
Imports JRO.JetEngine
Imports Microsoft.VisualBasic.Collection

Partial Module MfaBrarorexA
    ''' <summary>
    ''' Makes sure a log database exists for the current material MATN2 and that it contains TABLE1,
    ''' so later code can write comparison rows into it. The database is reused across calls, and an
    ''' existing TABLE1 is never altered or dropped.
    ''' </summary>
    Public Sub OneItemLogFile()
        Dim I As Integer
        '辨別製造命令比對的記錄檔是否存在，不存在則建立新的
        If Trim(Dir(ProdDir2, FileAttribute.Directory)) = "" Then
            MkDir(ProdDir2)
        End If
        ' "ITEMLOG" is joined directly to ProdDir2, so ProdDir2 must already end with a path
        ' separator.
        If Trim(Dir(ProdDir2 & "ITEMLOG", FileAttribute.Directory)) = "" Then
            MkDir(ProdDir2 & "ITEMLOG")
        End If
        ' With MATN2 = " A123 ", Trim gives the file ProdDir2 & "ITEMLOG\A123.MDB". An empty MATN2
        ' would produce a file named ".MDB".
        DbsName = ProdDir2 & "ITEMLOG\" & Trim(MATN2) & ".MDB"
        TblName = "TABLE1" '增加表
        ' The file is created only when it is absent. Putting the password in the connection
        ' string passed to Catalog.Create makes it the database password, and every later open
        ' must supply the same PSWD.
        If Trim(Dir(DbsName)) = "" Then                     '確定此檔案是不存在的，才重建此檔案
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog                                                       '產生資料庫
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog is bound to this open connection, so the table append below runs against the
        ' existing file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, any failure in the column, index or table steps is skipped silently
        ' instead of being raised. Nothing after this point reports errors to the caller.
        On Error Resume Next
        ' The table exists only in memory until Cat.Tables.Append. The columns and indexes below
        ' do not touch the file by themselves.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 8)           '新增欄位
            .Columns.Append("MRPNBR", DataTypeEnum.adVarWChar, 14)           '新增欄位
            .Columns.Append("MRPCLOSE", DataTypeEnum.adDate, 10)
            .Columns.Append("ODRITEM", DataTypeEnum.adDouble, 8)
            .Columns.Append("MATNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PACQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKACQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("BEODRQ", DataTypeEnum.adDouble, 11)           '新增欄位
            .Columns.Append("CHKODRQ", DataTypeEnum.adDouble, 11)           '新增欄位
            .Columns.Append("INSTKQ", DataTypeEnum.adDouble, 11)           '新增欄位
            .Columns.Append("CHKSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNBADQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKRTNBADQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKRTNQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKBADQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("MOREQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKMOREQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("PRDQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", DataTypeEnum.adDouble, 11)           '新增欄位
            .Columns.Append("LSTKQ", DataTypeEnum.adDouble, 11)           '新增欄位
            .Columns.Append("PUNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("ATTR", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("STEP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LSTEP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UPNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("USTEP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OPSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("LINDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("HSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("SRESQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("OUTQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("LODTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("POSA", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("SFCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CHO1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT01", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT02", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT03", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT04", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT05", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("CLOSE01", DataTypeEnum.adDate, 10)
            .Columns.Append("PRDQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPCANPRDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPUSEDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("AIROCEAN", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKPRDQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ05", DataTypeEnum.adDouble, 10)
            For I = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' Five indexes are added, and none sets Unique, so rows that repeat the same key
            ' combinations are still accepted. They are named for lookups by material, order and
            ' item, by close date, and by SFCTY.
            indx0 = New Index
            With indx0
                .Name = "MATODRITEM"
                .Columns.Append("MATNBR")
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New Index
            With indx1
                .Name = "MRPODRITEM"
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New Index
            With indx2
                .Name = "MRPCDTE"
                .Columns.Append("MRPCLOSE")
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New Index
            With indx3
                .Name = "PRD1DTE"
                .Columns.Append("CLOSE01")
                .Columns.Append("MRPNBR")
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New Index
            With indx4
                .Name = "SFCTY"
                .Columns.Append("SFCTY")
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(indx4)

        End With
        ' If TABLE1 is already in the file, this append fails, and Resume Next skips the failure.
        ' The existing table keeps its columns unchanged.
        Cat.Tables.Append(tbl)
        ' Both branches do the same cleanup. The error code only separates the already-exists
        ' case, and either way the connection is closed and the ADOX objects are released.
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
    ''' <summary>
    ''' Ensures the date log database and its TABLE1 exist. Unlike OneItemLogFile, it adds the
    ''' HAPPENTIME column to an older existing table that lacks it, and it rethrows real failures to
    ''' the caller.
    ''' </summary>
    Public Sub AllDateLogFile()
        Dim I As Integer
        '辨別此筆資料自動計算比對的記錄檔是否存在，不存在則建立新的
        If TODES = "REAL" Then
            DbsName = ProdDir & "REALDATELOG.MDB"
        Else
            DbsName = ProdDir & "DATELOG.MDB"
            If Trim(Dir(DbsName)) <> "" Then
                Kill(DbsName)
            End If
        End If
        TblName = "TABLE1" '增加表
        ' Runs whenever the file is missing, which in the non-REAL mode is every call. The file is
        ' created with PSWD as its database password.
        If Trim(Dir(DbsName)) = "" Then                     '確定此檔案是不存在的，才重建此檔案
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog                                                       '產生資料庫
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Errors are suppressed so that the table append below can fail and be examined through
        ' Err instead of stopping the routine.
        On Error Resume Next
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("HAPPENDATE", DataTypeEnum.adDate, 10)           '新增欄位
            .Columns.Append("HAPPENTIME", DataTypeEnum.adVarWChar, 6)
            .Columns.Append("MAODNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DATETYPE", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("MATNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("ODRITEM", DataTypeEnum.adDouble, 8)
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 1)
            .Columns.Append("LSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("OLDLSTKQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("OLDLPHQ", DataTypeEnum.adDouble, 11)
            .Columns.Append("BQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("OLDBQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT01", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("OLDBQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT02", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("OLDBQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT03", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("OLDBQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT04", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("OLDBQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("DT05", DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", DataTypeEnum.adDouble, 10)
            For I = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' Three indexes cover lookups by date and time, by material, and by order and item.
            ' The order and item columns are repeated after the leading key, and no index is
            ' unique.
            indx0 = New Index
            With indx0
                .Name = "HAPPENDATE"
                .Columns.Append("HAPPENDATE")
                .Columns.Append("HAPPENTIME")
                .Columns.Append("DATETYPE")
                .Columns.Append("MAODNBR")
                .Columns.Append("ODRITEM")
                .Columns.Append("BATCH")
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New Index
            With indx1
                .Name = "MATNBRLOG"
                .Columns.Append("MATNBR")
                .Columns.Append("HAPPENDATE")
                .Columns.Append("HAPPENTIME")
                .Columns.Append("DATETYPE")
                .Columns.Append("MAODNBR")
                .Columns.Append("ODRITEM")
                .Columns.Append("BATCH")
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New Index
            With indx2
                .Name = "MAODRLOG"
                .Columns.Append("MAODNBR")
                .Columns.Append("ODRITEM")
                .Columns.Append("HAPPENDATE")
                .Columns.Append("HAPPENTIME")
                .Columns.Append("DATETYPE")
            End With
            tbl.Indexes.Append(indx2)


        End With
        '先檢查有沒有存在此檔,有存在時表加入尚未建立的欄位
        Err.Clear()
        ' Err is cleared just before this call, so any failure left over from building the columns
        ' or indexes cannot be mistaken for the result of the append.
        Cat.Tables.Append(tbl)
        ' The code treats this error code as TABLE1 already being present, so it inspects that
        ' table instead of the new in-memory definition.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            Err.Clear()
            ' AA1 acts as a found flag. It becomes "HAVE" when any existing column is named
            ' HAPPENTIME, and it is reset to an empty string afterwards for other users of the
            ' shared variable.
            AA1 = ""
            '檢查欄位是否存在
            For K As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(K).Name = "HAPPENTIME" Then AA1 = "HAVE"
            Next
            If AA1 <> "HAVE" Then
                ' Adds HAPPENTIME to an older table that lacks it. Setting Allow Zero Length to -1
                ' (True) lets the column hold empty strings as well as Null.
                Cat.Tables("TABLE1").Columns.Append("HAPPENTIME", DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns.Item("HAPPENTIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""
            ' Err was cleared before the column check, so only a failure while adding HAPPENTIME
            ' is captured here. It is captured before Close so that a later error cannot replace
            ' it.
            Dim AppendErr As Exception = Nothing
            If Err.Number <> 0 Then AppendErr = Err.GetException()
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If AppendErr IsNot Nothing Then
                ' Resume Next has to be switched off first, because otherwise the Throw would
                ' itself be swallowed and execution would simply continue.
                On Error GoTo 0
                Throw AppendErr
            End If
        Else
            ' Any other append failure, such as a bad column or index definition, is captured, the
            ' connection is released, and the error is then rethrown to the caller. A successful
            ' append leaves Err.Number at 0, so nothing is thrown.
            Dim AppendErr As Exception = Nothing
            If Err.Number <> 0 Then AppendErr = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If AppendErr IsNot Nothing Then
                On Error GoTo 0
                Throw AppendErr
            End If
        End If
    End Sub

End Module
