' Rebuilds an empty, password-protected Jet database at a fixed path to receive exported records.
' Any existing file is deleted first, so each run starts from a blank database and never appends
' to old data. An ADOX catalog creates the database. The file is then reopened over an ADODB
' connection so that one table, its columns and a two-column index can be defined and appended.
' The routine sets the shared module fields for the file and table names, catalog, connection and
' table, and releases the catalog, connection and table before it returns.
Imports System.IO
Imports ADODB
Imports ADOX

Partial Module MfaMrpPrd
    Sub LowNbrItemFile()
        ExpTableStru.DbsName = "C:\TOPEXP\LOWNBRITEM.MDB"
        ' Dir returns an empty string when the file is absent, so a non-empty result means an
        ' earlier export exists, and that file is removed.
        If Trim(Dir(ExpTableStru.DbsName)) <> "" Then
            Kill(ExpTableStru.DbsName)
        End If
        ExpTableStru.TblName = "TABLE1"
        ' The file was just deleted, so this branch normally runs and creates a new database
        ' carrying the password from PSWD.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must be supplied again here, or opening the protected file fails.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine, so the connection is still closed even if
        ' adding the table fails.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The columns from LOWR01 to LOWR06 repeat in six groups: a 22-character text field,
            ' an integer and a one-character field.
            .Columns.Append("MAODREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("TMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GAQ", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("UPSTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ1", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ2", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ3", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ4", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ5", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR06", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ6", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("STAT6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MSTEP", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("MK01CANINQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MK01STKQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("USEDQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("FROMSTKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("OTRQ1", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("OTRQ2", ADOX.DataTypeEnum.adInteger, 11)

            Dim i As Integer
            ' Every column is made nullable so rows can be inserted with only some fields filled,
            ' and this must be set before the table is appended.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' The index is added with the table, keyed on GMAKENBR then LOWR01.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "GMKNOLOW1"
                .Columns.Append("GMAKENBR")
                .Columns.Append("LOWR01")
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)
        End With
        Cat.Tables.Append(tbl)
        ' Both branches release the table, close the connection and clear the catalog reference,
        ' which leaves no open handle on the file.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
