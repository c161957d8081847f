' Makes sure a password-protected Jet database file named PIINPK.MDB exists in LpkgDir and holds
' TABLE1, which has five nullable text columns. The file is created through ADOX only when it is
' missing. The table is then appended over an ADODB connection. When the table already exists, PKG
' decides whether it is kept or dropped and rebuilt empty. All state lives in module-level
' variables.
Partial Module MfaTableStru
    Public Sub AdoLodrInPk()
        DbsName = LpkgDir & "PIINPK.MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so a new database is created only when
        ' the file is missing, and an existing file is reused along with its tables.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The connection uses the same PSWD that a newly created file is given.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";" &
                     "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' Stays active until the end of the method; failures other than an existing table are kept
        ' and raised after the connection is closed.
        Dim failure As Exception = Nothing
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)

            Dim i As Integer
            ' Every appended column is marked nullable, so each of the five fields accepts missing
            ' values.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Any other error from Append goes to the Else branch and is captured there.
        If Err.Number = -2147217857 Then
            Err.Clear()
            ' When PKG is "DELE", the table is dropped and rebuilt empty with the same columns.
            ' Otherwise the existing table and its rows stay.
            If PKG = "DELE" Then
                Cat.Tables.Delete("TABLE1")
                failure = Err.GetException()
                tbl = New ADOX.Table
                With tbl
                    .ParentCatalog = Cat
                    .Name = TblName
                    .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
                    Dim i As Integer
                    For i = 0 To tbl.Columns.Count - 1
                        .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Next
                End With
                Cat.Tables.Append(tbl)
                ' A delete error takes precedence, so a recreate error is kept only when the
                ' delete succeeded.
                If failure Is Nothing Then failure = Err.GetException()
            End If
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            failure = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
        On Error GoTo 0
        If failure IsNot Nothing Then Throw failure
    End Sub
End Module
