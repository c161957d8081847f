' Makes sure a password-protected Jet database, UNITSTD.MDB, exists in a UNITFILE folder under
' DistDir, and defines TABLE1 in it with item, quantity and two unit columns, each indexed. The
' database file is created only when it is missing. The table is then appended with errors
' suppressed, so a run that finds the table already present leaves it unchanged.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ExpTableStru
Imports ADODB
Partial Module ExpModule1
#Region "===========Read FileMKT UnitFile==========="
    Public Sub UnitStdFileold()
        ' Dir returns an empty string when no such folder exists, so MkDir runs only once and
        ' never fails on an existing folder.
        If Trim(Dir(DistDir & "UNITFILE", FileAttribute.Directory)) = "" Then MkDir(DistDir & "UNITFILE")
        DbsName = DistDir & "UNITFILE\UNITSTD.MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Create makes a new, empty database file protected by the password in the connection
            ' string.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the open connection makes the later table and index appends write into this
        ' database.
        Cat.ActiveConnection = CatConn
        '= Table structure initial
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UNITQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            ' Every column is marked nullable, so a row may leave any field empty.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "UNIT"
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "CUNIT"
                .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
        End With
        ' If TABLE1 already exists, this append raises an error, which the catch-all error
        ' handling suppresses.
        Cat.Tables.Append(tbl)
        If Err.Number = -2147217857 Then ' 處理已存在資料庫或資料表的情況
            tbl = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            Cat = Nothing
        End If
    End Sub
#End Region
End Module
