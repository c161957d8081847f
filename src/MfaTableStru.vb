' Sets up a password-protected Jet database file and registration table, then checks that tables
' can be opened for editing. TstKeyFilemfa creates the database file if it is missing and tries to
' add a REGDATA table with one nullable text column of 24 characters. It also sets the
' module-level DbsName and TblName that FirstOPenFileold reads. Both FirstOPenFile routines open a
' table through the shared ConnX and RsX, and if the table has no rows they add a placeholder row
' and delete it again.
Partial Module MfaTableStru
    Public CSODR As String

    Public Sub TstKeyFilemfa()
        '------------------------------------------ Path ---------------------------------
        If TST = "Y" Then
            DbsName = "C:\TOPEXP\PRODUCTKEY.MDB"
        Else
            DbsName = "C:\TOPEXP\PRODUCTKEY.MDB"
        End If
        TblName = "REGDATA"
        ' Dir returns an empty string when the file does not exist, so the catalog is created only
        ' on first run and an existing database is kept.
        Dim MyKeyCnvFile As String = Trim(Dir(DbsName))
        If MyKeyCnvFile = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & _
                      "Jet OLEDB:Database Password=<DATABASE_PASSWORD>;"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        End If
        ' The catalog is reopened through its own connection on every call, because the one used
        ' by Create was released.
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                    ";Jet OLEDB:Database Password=<DATABASE_PASSWORD>;")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine; if appending the table fails, for example
        ' because it already exists, the error is only captured in Err.Number below.
        On Error Resume Next
        tbl = New ADOX.TableClass
        Dim j As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("REGKEY", ADOX.DataTypeEnum.adVarWChar, 24)
            ' Only REGKEY has been appended, so the loop runs once with j = 0.
            For j = 0 To tbl.Columns.Count - 1
                .Columns(j).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        Cat.Tables.Append(tbl)
        ' Err.Number is read right after Append so that it reflects that call; both branches
        ' release the table, connection and catalog.
        Dim pppperr As Double = Err.Number
        If pppperr = -2147217857 Then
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
    Public Sub FirstOPenFileold()
        ConnX = New ADODB.ConnectionClass
        RsX = New ADODB.RecordsetClass
        Dim i As Double
        ConnX.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & DbsName & "; " & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side keyset cursor with optimistic locking on direct table access gives a
        ' usable RecordCount and allows AddNew and Delete.
        RsX.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsX.Open(TblName, ConnX, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' On an empty table, text columns get "" and all other columns 0. For a table with only
        ' REGKEY, one row with REGKEY = "" is written and then deleted, so the table ends up empty
        ' again.
        If RsX.RecordCount = 0 Then
            RsX.AddNew()
            For i = 0 To RsX.Fields.Count - 1
                If RsX.Fields.Item(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RsX.Fields.Item(i).Value = ""
                Else
                    RsX.Fields.Item(i).Value = 0
                End If

            Next i
            RsX.Update()
            RsX.MoveFirst()
            RsX.Delete(ADODB.AffectEnum.adAffectCurrent)
            RsX.Update()
        End If
        ' After the call, ConnX and RsX are Nothing and have to be recreated before reuse.
        RsX.Requery()
        RsX.Close()
        ConnX.Close()
        RsX = Nothing
        ConnX = Nothing
    End Sub
    ''' <summary>
    ''' Takes the same steps as FirstOPenFileold but uses DbsNameA and TblNameA, and releases the
    ''' recordset before closing the connection.
    ''' </summary>
    Public Sub FirstOPenFileAold()
        ConnX = New ADODB.ConnectionClass
        RsX = New ADODB.RecordsetClass
        Dim i As Integer
        ConnX.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & DbsNameA & "; " & "Jet OLEDB:Database Password=" & PSWD & ";")
        RsX.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsX.Open(TblNameA, ConnX, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        If RsX.RecordCount = 0 Then
            RsX.AddNew()
            For i = 0 To RsX.Fields.Count - 1
                If RsX.Fields.Item(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RsX.Fields.Item(i).Value = ""
                Else
                    RsX.Fields.Item(i).Value = 0
                End If

            Next i
            RsX.Update()
            RsX.MoveFirst()
            RsX.Delete(ADODB.AffectEnum.adAffectCurrent)
            RsX.Update()
        End If
        RsX.Requery()
        RsX.Close()
        RsX = Nothing
        ConnX.Close()
        ConnX = Nothing
    End Sub



End Module
