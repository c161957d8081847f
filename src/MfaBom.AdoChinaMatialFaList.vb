' Makes sure a password-protected Jet database file exists under LmfaDir and holds TABLE1 with a
' fixed 65-column text layout. The file is created only when Dir finds nothing at the path. The
' table is then built in memory and appended through a catalog bound to the shared Cat and CatConn
' objects. If that append leaves a particular error code in Err, the existing table's field count
' is read through a separate ADO connection, and the thirty RMK columns are added when the counts
' differ. Each path ends by releasing tbl, CatConn and Cat, so the next call starts from fresh
' objects.
Imports VB = Microsoft.VisualBasic
Imports ADOX
Imports System.IO
Imports System.Data.OleDb
Partial Module MfaBom

    ''' <summary>
    ''' Takes no arguments and returns nothing; its only inputs are LmfaDir and PSWD, and its
    ''' results are the file on disk plus the ExpTableStru fields, which keep the path and table
    ''' name after it returns.
    ''' </summary>
    Public Sub AdoChinaMatialFaList()
        ' LmfaDir is joined directly to the file name, so it needs its own trailing separator for
        ' the path to land inside that folder.
        ExpTableStru.DbsNameA = LmfaDir & "CHMATIFA.MDB"
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so only a missing file enters
        ' this block; an existing file is never recreated or overwritten.
        If Trim(Dir(ExpTableStru.DbsNameA)) = "" Then
            ' The password goes into the creation string so the new file is protected from the
            ' start; every later connection in this method must pass the same PSWD to open it.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & _
                      "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            ' Catalog.Create both writes the empty database file and leaves the catalog connected
            ' to it.
            Cat.Create(strConn)
            ' The connection opened by Create is closed and the catalog dropped before the file is
            ' opened again below, so only one connection from this block stays on the file.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' strConn gets a string without the password here; the catalog below connects through
        ' CatConn instead.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";"
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                  "data source=" & ExpTableStru.DbsNameA & ";" & _
                  "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            ' Setting ParentCatalog before adding columns ties the table to the open catalog,
            ' which the provider-specific column properties set later rely on.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("REGISNBR", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("UNINBR", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("PROD", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSS", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPER", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ASIT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHIP", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBNAME", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBTEL1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBTEL2", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX2", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBEMAIL1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBEMAIL2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBOPER", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBASIT", DataTypeEnum.adVarWChar, 30)
            ' The five CHO columns each hold one character.
            .Columns.Append("CHO1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO4", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO5", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RMK01", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", DataTypeEnum.adVarWChar, 75)
            Dim i As Integer
            ' Runs from index 0 to Count - 1, that is 0 to 64 for the 65 columns above, so every
            ' column, including each RMK, accepts nulls.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' Each call creates an index named after its single column; five of the columns get
            ' one.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
            .Indexes.Append("TEL1", "TEL1")
        End With
        ' Appending writes the table, its columns and its indexes to the file. If TABLE1 is
        ' already there, the append fails and Err holds the code checked next.
        Cat.Tables.Append(tbl)
        ' Only this exact error number leads to the field-count check and column upgrade. Any
        ' other error, or none, goes to the Else branch, which just releases the objects.
        If Err.Number = -2147217857 Then
            ConnAddFld = New ADODB.Connection
            RsAddFld = New ADODB.Recordset
            ' The semicolon kept at the end of MdbAddFld lets the password clause be joined
            ' straight after the data source in the next line.
            MdbAddFld = ExpTableStru.DbsNameA & ";"
            ConnAddFld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAddFld & _
                              "Jet OLEDB:Database Password=" & PSWD & ";")
            RsAddFld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Wrapping the name in empty strings leaves it unchanged, so SqlAddFld is just the
            ' table name, which adCmdTableDirect opens as a whole table.
            SqlAddFld = "" & ExpTableStru.TblName & ""
            ' A keyset cursor with optimistic locking opens the table directly on the server side;
            ' it is read here only for its field count.
            RsAddFld.Open(SqlAddFld, ConnAddFld, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' DD is the number of fields in the existing table. The recordset and its connection
            ' are closed right after, so they do not stay open on the file while the catalog
            ' changes the table.
            DD = RsAddFld.Fields.Count
            RsAddFld.Close()
            ConnAddFld.Close()
            ' tbl.Columns.Count is still 65 here because the failed append left the in-memory
            ' table intact. For example, an older table with only the 35 non-remark fields gives
            ' DD = 35, which differs from 65, so all thirty RMK columns are added to reach 65. A
            ' table that already has 65 fields skips the block.
            If DD <> tbl.Columns.Count Then
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK01", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                ' The Jet property allowing zero-length strings is set to -1, which is True as a
                ' COM boolean, so empty strings can be stored as well as nulls. It is set right
                ' after each append because the column must already be in the table's collection
                ' to be found by name.
                Cat.Tables("TABLE1").Columns("RMK01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK02", .Type = DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ColumnAttributesEnum.adColNullable})
                Cat.Tables("TABLE1").Columns("RMK02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ' Because errors are resumed, a column that already exists makes its own append
                ' and property line fail silently, and the next RMK column is still tried. A
                ' partly upgraded table therefore gains only the remarks it lacks.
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
            ' Releasing tbl and closing CatConn before dropping Cat ends the catalog's hold on the
            ' file in this branch.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The Else branch does the same cleanup when the append succeeded or failed with a
            ' different error. The method performs no further checks, so a newly created table
            ' needs no upgrade.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
