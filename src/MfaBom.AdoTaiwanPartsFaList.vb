' Makes sure the password-protected Jet database TWPARTFA.MDB exists in LmfaDir, and that it holds
' a TABLE1 with the 65 text columns defined below. The file is created first if it is absent. The
' table definition is then built in memory and appended through an ADOX catalog bound to an ADODB
' connection. Errors are suppressed from the table build onward. If the append fails with one
' specific error code, a separate recordset counts the existing table's fields, and on any
' mismatch the 30 remark columns are added in place. Every path ends by releasing the table
' object, the catalog and its connection.
Imports System.IO
Imports System.Data.OleDb
Imports ADOX
Imports JRO

Partial Module MfaBom
    Public Sub AdoTaiwanPartsFaList()
        ' LmfaDir is joined directly to the file name, so it must already end with a path
        ' separator. TblName is read again by the field count below, while the upgrade branch
        ' names "TABLE1" literally, so the two must stay equal.
        DbsNameA = LmfaDir + "TWPARTFA.MDB" : TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so the database is created only on
        ' first use and an existing file is never overwritten.
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create writes a new empty Jet 4.0 file protected by PSWD and opens a
            ' connection to it. That connection is closed at once so the file is free to be
            ' reopened with a separately owned connection below.
            Cat = New ADOX.Catalog : Cat.Create(strConn) : CType(Cat.ActiveConnection, ADODB.Connection).Close() : Cat = Nothing
        End If
        ' strConn is reassigned here without the password. The catalog itself works through
        ' CatConn, which is opened on the next line with the password.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";" : Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection : CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' All schema changes from here on, including the column upgrade, go through this catalog
        ' and connection. They must stay open until the cleanup on the last lines.
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        ' The table is tied to its catalog before any columns are added, so provider-specific
        ' properties are available on the new table while it is built.
        tbl.ParentCatalog = Cat : tbl.Name = TblName
        tbl.Columns.Append("CODE", DataTypeEnum.adVarWChar, 8)        '親廠商編號 
        tbl.Columns.Append("SNME", DataTypeEnum.adVarWChar, 8)        '親廠商簡稱
        tbl.Columns.Append("NAME", DataTypeEnum.adVarWChar, 30)       '親廠商名稱
        tbl.Columns.Append("ADD1", DataTypeEnum.adVarWChar, 30)       '住址01
        tbl.Columns.Append("ADD2", DataTypeEnum.adVarWChar, 30)       '住址02
        tbl.Columns.Append("MAILCODE", DataTypeEnum.adVarWChar, 7)    '郵遞區號
        tbl.Columns.Append("TEL1", DataTypeEnum.adVarWChar, 30)       '電話01
        tbl.Columns.Append("TEL2", DataTypeEnum.adVarWChar, 30)       '電話02
        tbl.Columns.Append("FAX1", DataTypeEnum.adVarWChar, 20)       'FAX號碼01
        tbl.Columns.Append("FAX2", DataTypeEnum.adVarWChar, 20)       'FAX號碼02
        tbl.Columns.Append("EMAIL1", DataTypeEnum.adVarWChar, 40)     '電子郵件01
        tbl.Columns.Append("EMAIL2", DataTypeEnum.adVarWChar, 40)     '電子郵件02
        tbl.Columns.Append("REGISNBR", DataTypeEnum.adVarWChar, 12)   '營業登記號碼
        tbl.Columns.Append("UNINBR", DataTypeEnum.adVarWChar, 10)     '統一編號
        tbl.Columns.Append("PROD", DataTypeEnum.adVarWChar, 30)       '主要產品或經營項目
        tbl.Columns.Append("BOSS", DataTypeEnum.adVarWChar, 30)       '負責人姓名
        tbl.Columns.Append("OPER", DataTypeEnum.adVarWChar, 30)       '聯絡人姓名
        tbl.Columns.Append("ASIT", DataTypeEnum.adVarWChar, 30)       '助理人員姓名 
        tbl.Columns.Append("SHIP", DataTypeEnum.adVarWChar, 30)       '出貨地點
        tbl.Columns.Append("SUBNAME", DataTypeEnum.adVarWChar, 30)    '子廠名稱                                  
        tbl.Columns.Append("SUBADD1", DataTypeEnum.adVarWChar, 30)    '子廠地址01 
        tbl.Columns.Append("SUBADD2", DataTypeEnum.adVarWChar, 30)    '子廠地址02
        tbl.Columns.Append("SUBTEL1", DataTypeEnum.adVarWChar, 15)    '子廠電話01 
        tbl.Columns.Append("SUBTEL2", DataTypeEnum.adVarWChar, 15)    '子廠電話02
        tbl.Columns.Append("SUBFAX1", DataTypeEnum.adVarWChar, 15)    '子廠傳真01
        tbl.Columns.Append("SUBFAX2", DataTypeEnum.adVarWChar, 15)    '子廠傳真02
        tbl.Columns.Append("SUBEMAIL1", DataTypeEnum.adVarWChar, 30)  '子廠電子信箱01
        tbl.Columns.Append("SUBEMAIL2", DataTypeEnum.adVarWChar, 30)  '子廠電子信箱02
        tbl.Columns.Append("SUBOPER", DataTypeEnum.adVarWChar, 30)    '子廠聯絡人
        tbl.Columns.Append("SUBASIT", DataTypeEnum.adVarWChar, 30)    '子廠助理人
        ' CHO1 to CHO5 hold a single character each.
        tbl.Columns.Append("CHO1", DataTypeEnum.adVarWChar, 1)        '進料
        tbl.Columns.Append("CHO2", DataTypeEnum.adVarWChar, 1)        '半成品
        tbl.Columns.Append("CHO3", DataTypeEnum.adVarWChar, 1)        '成品(H)
        tbl.Columns.Append("CHO4", DataTypeEnum.adVarWChar, 1)
        tbl.Columns.Append("CHO5", DataTypeEnum.adVarWChar, 1)
        ' RMK01 to RMK30 carry the same names, size and nullability that the upgrade branch
        ' appends to an existing table. The two lists have to be changed together.
        tbl.Columns.Append("RMK01", DataTypeEnum.adVarWChar, 75)       '備註01
        tbl.Columns.Append("RMK02", DataTypeEnum.adVarWChar, 75)       '備註02
        tbl.Columns.Append("RMK03", DataTypeEnum.adVarWChar, 75)       '備註03
        tbl.Columns.Append("RMK04", DataTypeEnum.adVarWChar, 75)       '備註04
        tbl.Columns.Append("RMK05", DataTypeEnum.adVarWChar, 75)       '備註05
        tbl.Columns.Append("RMK06", DataTypeEnum.adVarWChar, 75)       '備註06
        tbl.Columns.Append("RMK07", DataTypeEnum.adVarWChar, 75)       '備註07
        tbl.Columns.Append("RMK08", DataTypeEnum.adVarWChar, 75)       '備註08
        tbl.Columns.Append("RMK09", DataTypeEnum.adVarWChar, 75)       '備註09
        tbl.Columns.Append("RMK10", DataTypeEnum.adVarWChar, 75)       '備註10

        tbl.Columns.Append("RMK11", DataTypeEnum.adVarWChar, 75)       '備註11
        tbl.Columns.Append("RMK12", DataTypeEnum.adVarWChar, 75)       '備註12
        tbl.Columns.Append("RMK13", DataTypeEnum.adVarWChar, 75)       '備註13
        tbl.Columns.Append("RMK14", DataTypeEnum.adVarWChar, 75)       '備註14
        tbl.Columns.Append("RMK15", DataTypeEnum.adVarWChar, 75)       '備註15
        tbl.Columns.Append("RMK16", DataTypeEnum.adVarWChar, 75)       '備註16
        tbl.Columns.Append("RMK17", DataTypeEnum.adVarWChar, 75)       '備註17
        tbl.Columns.Append("RMK18", DataTypeEnum.adVarWChar, 75)       '備註18
        tbl.Columns.Append("RMK19", DataTypeEnum.adVarWChar, 75)       '備註19
        tbl.Columns.Append("RMK20", DataTypeEnum.adVarWChar, 75)       '備註20
        tbl.Columns.Append("RMK21", DataTypeEnum.adVarWChar, 75)       '備註21
        tbl.Columns.Append("RMK22", DataTypeEnum.adVarWChar, 75)       '備註22
        tbl.Columns.Append("RMK23", DataTypeEnum.adVarWChar, 75)       '備註23
        tbl.Columns.Append("RMK24", DataTypeEnum.adVarWChar, 75)       '備註24
        tbl.Columns.Append("RMK25", DataTypeEnum.adVarWChar, 75)       '備註25
        tbl.Columns.Append("RMK26", DataTypeEnum.adVarWChar, 75)       '備註26
        tbl.Columns.Append("RMK27", DataTypeEnum.adVarWChar, 75)       '備註27
        tbl.Columns.Append("RMK28", DataTypeEnum.adVarWChar, 75)       '備註28
        tbl.Columns.Append("RMK29", DataTypeEnum.adVarWChar, 75)       '備註29
        tbl.Columns.Append("RMK30", DataTypeEnum.adVarWChar, 75)       '備註30
        ' This runs after all 65 appends, so every column is marked nullable before the table
        ' reaches the catalog. The columns built here get no Allow Zero Length setting; only the
        ' upgrade branch sets it.
        For i As Integer = 0 To tbl.Columns.Count - 1
            tbl.Columns(i).Attributes = ColumnAttributesEnum.adColNullable
        Next
        ' Each index takes the name of the single column it covers. Only the name and column are
        ' passed, so every other index property keeps its ADOX default.
        tbl.Indexes.Append("CODE", "CODE")     '主索引
        tbl.Indexes.Append("SNME", "SNME")     '主索引
        tbl.Indexes.Append("NAME", "NAME")     '主索引
        tbl.Indexes.Append("ADD1", "ADD1")     '主索引
        tbl.Indexes.Append("TEL1", "TEL1")     '主索引
        ' On a new file this creates TABLE1 with all columns and indexes in one step. When the
        ' table already exists, the call fails and execution moves on because of the Resume Next
        ' above.
        Cat.Tables.Append(tbl)
        ' Only this error code leads to the width check and column upgrade. Any other outcome,
        ' including a successful append or a different error, goes to the Else branch, which only
        ' releases the objects.
        If Err.Number = -2147217857 Then
            ' A second, separate connection is opened just to read the current column count of the
            ' stored table. It is closed again before any schema change is made through the
            ' catalog.
            ConnAddFld = New ADODB.Connection : RsAddFld = New ADODB.Recordset
            ' The trailing semicolon is needed because the connection string on the next line
            ' appends "Jet OLEDB:Database Password" directly after this value with no separator of
            ' its own.
            MdbAddFld = DbsNameA & ";"
            ConnAddFld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAddFld & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsAddFld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' adCmdTableDirect opens TABLE1 by name with no query. Fields.Count then equals the
            ' number of columns stored in the file.
            SqlAddFld = TblName : RsAddFld.Open(SqlAddFld, ConnAddFld, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' DD is the stored width. For example, a file made before the remark columns existed
            ' gives DD = 35 against the in-memory 65, so the block below runs.
            DD = RsAddFld.Fields.Count : RsAddFld.Close() : ConnAddFld.Close()
            ' tbl still holds the 65-column definition that failed to append, so any difference,
            ' larger or smaller, triggers the upgrade. Appending a remark column that already
            ' exists fails and is skipped under Resume Next, so a partly upgraded table only gains
            ' the names it lacks.
            If DD <> tbl.Columns.Count Then
                ' The column is appended to the live table in the catalog, so the change is
                ' written to the file through CatConn right away. It is built with the same size
                ' and nullability as RMK01 in the table definition above.
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK01", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                ' The property can only be looked up after the append, because it is found through
                ' the new column's name. A value of -1 is the COM True, which lets the column
                ' store empty strings as well as Null. If the append failed, this lookup fails too
                ' and is skipped.
                Cat.Tables("TABLE1").Columns("RMK01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK02", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK03", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK04", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK05", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK06", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK07", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK08", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK09", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK10", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK10").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                ' The pattern repeats unchanged for each remark column: append the column, then
                ' allow zero-length text on it. The order of the 30 appends matches the definition
                ' list.
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK11", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK11").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK12", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK12").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK13", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK13").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK14", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK14").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK15", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK15").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK16", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK16").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK17", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK17").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK18", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK18").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK19", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK19").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK20", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK20").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK21", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK21").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK22", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK22").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK23", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK23").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK24", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK24").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK25", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK25").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK26", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK26").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK27", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK27").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK28", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK28").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK29", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK29").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK30", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK30").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' This cleanup drops the in-memory definition, closes the catalog's connection so the
            ' database file is released, and clears the catalog. It mirrors the Else branch, so
            ' both paths leave the shared objects set to Nothing.
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else : tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing : End If
    End Sub

End Module
