' Ensures that a password-protected Jet database file named TWMATIFA.MDB exists in LmfaDir and
' that it holds TABLE1 with the expected text columns. AdoTaiwanMatialFaList creates the .MDB if
' it is missing. It then defines a 65-column TABLE1 in memory and tries to append it to the file
' through an ADOX catalog. When that append fails with one particular error code, it counts the
' fields of the table already stored and, if the count differs from the new definition, adds the
' thirty remark columns to it. The connections, catalog and table objects are held in variables
' outside the routine and are released before it returns.
Partial Module MfaBom

    ''' <summary>
    ''' Nothing is returned. Errors raised while creating or opening the file reach the caller, but
    ''' failures from the table and column work further down are suppressed, so the only visible
    ''' effect is the state of the file.
    ''' </summary>
    Sub AdoTaiwanMatialFaList()
        Dim i As Integer
        DbsNameA = LmfaDir + "TWMATIFA.MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when nothing matches the path, so the database is created
        ' only when the file is absent; an existing file is opened as it is.
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create builds an empty .MDB whose database password comes from PSWD, and it
            ' leaves a connection to the new file open.
            Cat.Create(strConn)
            ' ActiveConnection is typed as Object, so it is cast before it can be closed; this
            ' releases the connection that Create opened before a new one is made below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works through its own connection, which carries the password; an error here
        ' still reaches the caller because error suppression only starts after this line.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, any runtime error moves execution to the next statement and records its
        ' number in Err. That number is how the result of Cat.Tables.Append is detected below.
        On Error Resume Next
        ' The table exists only as an in-memory definition until Cat.Tables.Append, and its column
        ' count is the reference that the upgrade branch compares against.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Every column is variable-length Unicode text, and the third argument is its maximum
            ' length in characters.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("REGISNBR", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("PROD", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBTEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBTEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBEMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBEMAIL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBOPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO5", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The remark columns RMK01 to RMK30 come last, and they are exactly the columns the
            ' upgrade branch adds to an older table. Any change to their names, count or size has
            ' to be made in both places.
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
            ' At this point Count is 65: the 35 columns up to CHO5 plus the 30 remark columns. The
            ' loop therefore runs over indices 0 to 64.
            For i = 0 To tbl.Columns.Count - 1
                ' The value 2 is adColNullable, set while the columns are still unattached
                ' definitions, so every column in a newly created table accepts Null.
                .Columns.Item(i).Attributes = 2
            Next
            ' Indexes.Append with a name and a column creates a single-column index named after
            ' that column, and it is not marked unique, so duplicate CODE values are not rejected.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
            .Indexes.Append("TEL1", "TEL1")
        End With
        ' This writes the definition into the file. On success, Err stays clear, the Else branch
        ' runs, and TABLE1 exists with all 65 columns and the five indexes.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads to the field-count check. Any other error, or none at
        ' all, goes to the Else branch, which only releases objects.
        If Err.Number = -2147217857 Then
            ' A second connection, separate from the catalog's, is opened just to read how many
            ' fields the stored table has.
            ConnAddFld = New ADODB.Connection
            RsAddFld = New ADODB.Recordset
            ' The trailing semicolon is kept inside MdbAddFld because the connection string below
            ' adds the password setting directly after it, with no separator of its own.
            MdbAddFld = DbsNameA + ";"
            ConnAddFld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAddFld & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsAddFld.CursorLocation = 2 'adUseServer
            SqlAddFld = TblName
            ' The values 1, 3 and &H200 are adOpenKeyset, adLockOptimistic and adCmdTableDirect,
            ' so TblName is opened as a table directly rather than executed as an SQL query.
            RsAddFld.Open(SqlAddFld, ConnAddFld, 1, 3, &H200)
            ' DD receives the stored table's field count, for example 35 for a table that has only
            ' the columns up to CHO5. The recordset and its connection are closed right after.
            DD = RsAddFld.Fields.Count
            RsAddFld.Close()
            ConnAddFld.Close()
            ' The comparison uses the 65-column definition still held in tbl, which was never
            ' attached. For example, 35 against 65 differs, so RMK01 to RMK30 are added and the
            ' table reaches 65 columns. If some remark columns already exist, appending them
            ' raises an error that is skipped, and the remaining ones are still added.
            If DD <> tbl.Columns.Count Then
                ' The table name is written out here instead of using TblName, so both must change
                ' together. Each remark column gets the same type, size and nullable attribute as
                ' in the new table definition above.
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK01", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                ' Right after each append, the Jet property Allow Zero Length is set to -1, the VB
                ' True value, so the column accepts empty strings as well as Null. The column is
                ' reached through the catalog's table because it has just been attached there.
                Cat.Tables.Item("TABLE1").Columns.Item("RMK01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK02", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK03", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK04", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK05", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK06", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK07", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK08", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK09", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK10", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK11", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK11").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK12", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK12").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK13", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK13").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK14", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK14").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK15", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK15").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK16", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK16").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK17", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK17").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK18", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK18").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK19", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK19").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK20", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK20").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK21", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK21").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK22", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK22").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK23", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK23").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK24", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK24").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK25", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK25").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK26", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK26").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK27", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK27").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK28", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK28").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK29", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns.Item("RMK29").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK30", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                ' This is the last remark column. The upgrade adds no indexes, so an older table
                ' keeps only the indexes it already had.
                Cat.Tables.Item("TABLE1").Columns.Item("RMK30").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' The same cleanup runs whether or not columns were added, so the catalog's connection
            ' is always closed on this path.
            tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached after a successful append or after any error other than the checked code;
            ' the objects are released the same way as in the branch above.
            tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
