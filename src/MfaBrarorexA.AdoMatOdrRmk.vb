' Makes sure a Jet database file holding the ODRRMK table exists in either the TW or the CH order
' directory. If the file is missing, it is first created with the module's password. The method
' then opens a password connection and builds an ADOX table with an FCTY column, thirty
' 75-character remark columns and an index on FCTY, then appends it to the catalog. The
' module-level ExpTableStru, Cat, CatConn and tbl carry the path and objects between these steps.
Imports ADODB
Imports ADOX
Imports System

Partial Module MfaBrarorexA

    Public Sub AdoMatOdrRmk()
        ' Only the exact value "TW" selects the TW directory. Any other value, including an empty
        ' one, uses the CH directory.
        If ChOrTw = "TW" Then
            ExpTableStru.DbsName = LfaTwOdrDir & "ODRRMK.MDB"
        Else
            ExpTableStru.DbsName = LfaChOdrDir & "ODRRMK.MDB"
        End If
        ExpTableStru.TblName = "ODRRMK"
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only if it does not exist yet.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The file is opened with the same PSWD it was created with, so both steps must use the
        ' same password.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & "data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop execution, so a failed append still reaches the close
        ' steps.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
            Dim i As Integer
            ' All 31 appended columns are marked nullable, so a row may leave any remark empty.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            .Indexes.Append("FCTY", "FCTY")
        End With
        ' If a table with this name already exists, this append fails and the earlier handler
        ' swallows the error.
        Cat.Tables.Append(tbl)
        If Err.Number = -2147217857 Then
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
