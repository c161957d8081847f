' Creates or reopens a password-protected Jet database named after PKNO in the BTHODR folder, then
' defines TABLE1 in it with six nullable columns and two indexes. When OLDNEW is "BGN", an
' existing file is deleted and rebuilt empty. After appending the table, the routine releases the
' table, connection and catalog, and calls FirstOPenFile unless Err holds one particular error
' number.
Partial Module ExpTableStru

    Sub AdoBthOdrStat()
        Dim ff As Double
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA\BTHODR", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\PKMEA\BTHODR")
        DbsName = PkMeaDir & "BTHODR\" & PKNO & ".MDB"
        TblName = "TABLE1"
        ' A new, empty database is created only when the file is absent; an existing file is kept
        ' unless OLDNEW is "BGN".
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        Else
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.Catalog
                Cat.Create(strConn)
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine; Err keeps the latest one, which the check
        ' after Tables.Append reads.
        On Error Resume Next
        tbl = New ADOX.Table
        '=== 创建表 ===
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            '=== 设定各字段可以为空
            For ff = 0 To tbl.Columns.Count - 1
                ' 2=adColNullable
                .Columns(ff).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Index
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINO"
                .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx0)

            ' Composite index on PIODNB then BATCH, alongside the single-column PINO index.
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINOBTH"
                .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx1)

        End With
        Cat.Tables.Append(tbl)
        ' Both branches release the table, connection and catalog; only the branch for any other
        ' error number, including none, goes on to FirstOPenFile.
        If Err().Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFile()
        End If
    End Sub
End Module
