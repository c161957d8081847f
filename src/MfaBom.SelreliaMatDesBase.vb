''' <summary>
''' Makes sure the Jet database MATDES.MDB exists in ProdDir and holds a MATDES table, using ADOX to
''' build the schema and an ADODB connection to reach the file. The sub first creates the
''' password-protected file if it is absent, then reopens it, describes a table of one code column,
''' thirty name columns and three one-character columns, and appends it. It relies on the shared
''' values ProdDir and PSWD being set beforehand and reuses the shared variables strConn, Cat,
''' CatConn and tbl.
''' </summary>
Module MfaBom

    Public Sub SelreliaMatDesBase()
        Dim iTemNum As Integer

        'The code for the checking if MatDes.Mdb already exist in ProdDir
        If Trim(Dir$(ProdDir & "MATDES" & ".MDB")) = "" Then
            ' Dir$ returns an empty string when no file matches, so creation runs only on first
            ' use. ProdDir is concatenated directly and must already end with a path separator.
            ' Putting the password in the create string makes the new file password-protected.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "MATDES.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closing the catalog's connection releases the new file so the fresh connection below
            ' can open it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        'The code for opening of the MatDes.Mdb
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "MATDES.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' On Error Resume Next is not yet active here, so a missing file or a wrong PSWD raises to
        ' the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & "MATDES.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to this connection makes the append below write into MATDES.MDB.
        Cat.ActiveConnection = CatConn
        ' The code for creating tables in  the Database
        On Error Resume Next
        ' From here on errors are skipped, so a failed append, such as when the table is already
        ' present from an earlier call, does not stop the sub.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "MATDES"
            ' DESCODE holds at most 8 characters, and each MATNME column holds up to 30.
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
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
            .Columns.Append("MATNME26", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME27", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME28", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME29", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME30", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CHOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Runs over all 34 columns (indexes 0 to 33) and marks each as nullable, so a row may
            ' leave any field empty.
            For iTemNum = 0 To tbl.Columns.Count - 1
                .Columns(iTemNum).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            .Indexes.Append("DESCODE", "DESCODE")
        End With
        Cat.Tables.Append(tbl)
        ' Both branches release the table, connection and catalog in the same way, so each
        ' completed call leaves the database closed.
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
