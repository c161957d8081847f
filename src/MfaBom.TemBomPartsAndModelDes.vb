' Builds empty password-protected Jet databases through ADOX and defines one table in each.
' TemBomParts and TemModelBomParts each delete any existing C:\TOPEXP\PROD\<TemBomFile>.MDB,
' create it anew and add a PARTSLIST table, with 38 and 6 columns respectively. DortaRixModelDes
' creates ProdDir & WOODDES.MDB only when it is missing and adds a 43-column WOODDES table. All
' three work through the shared variables strConn, Cat, CatConn and Tbl and the shared password
' PSWD, and the first two also use Mdb, so calls must not overlap. Each sub opens its own
' connection, runs the table steps under On Error Resume Next, then closes and releases everything
' before exiting.
Option Strict Off
Option Explicit On


Imports ADODB
Imports ADOX
Module MfaBom

    ''' <summary>
    ''' Base name, without folder or extension, of the database the first two subs rebuild; set it
    ''' before calling them, e.g. "ABC" gives C:\TOPEXP\PROD\ABC.MDB.
    ''' </summary>
    Public TemBomFile As String


    ''' <summary>
    ''' Rebuilds the BOM database from scratch, so any rows in an earlier file of the same name are
    ''' lost.
    ''' </summary>
    Public Sub TemBomParts()

        Mdb = TemBomFile

        ' Dir returns an empty string when no file matches, so an absent file is simply created
        ' and a present one is deleted first; either way the sub continues with a fresh, empty
        ' database.
        If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog's connection open; closing it here releases the new file
            ' before it is opened again below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            Kill("C:\TOPEXP\PROD\" & Mdb & ".MDB")
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog is bound to an explicitly opened connection that carries the password, so
        ' that this same connection can be closed at the end.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' error Handling
        On Error Resume Next
        ' From here on errors are not raised: a failing column, index or table append is skipped,
        ' the code carries on, and only Err shows that something went wrong.
        Tbl = New ADOX.Table
        With Tbl
            .ParentCatalog = Cat
            .Name = "PARTSLIST"

            ' For text columns the third argument is the maximum length in characters; for
            ' example, MATNBR holds up to 22 characters and MATDES up to 30.
            .Columns.Append("PNO", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MATGPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MATDES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SIMPNAME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            ' MATNME01 to MATNME25 are 25 separate text columns of 30 characters each, numbered
            ' with two digits.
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
            ' Every column is marked nullable, so a row can be inserted with only some fields
            ' filled; assigning Attributes replaces any attributes the column already had.
            For indx As Integer = 0 To Tbl.Columns.Count - 1
                Tbl.Columns(indx).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next indx
            '3.iNDEX
            .Indexes.Append("PNO", "PNO")
            ' Each index is named after its single column, and ADOX indexes are not unique by
            ' default, so repeated PNO or MATNBR values are accepted.
            .Indexes.Append("MATNBR", "MATNBR")
        End With
        ' add tbl to table collection in Mydb database
        Cat.Tables.Append(Tbl)
        ' Both branches release the table, close and drop the connection and the catalog, and exit
        ' in the same way, so the outcome of the append is not passed back to the caller.
        If Err.Number = -2147217857 Then
            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else

            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub

        End If


    End Sub
    ''' <summary>
    ''' Follows the same steps as TemBomParts on the same file path and table name, but builds a
    ''' six-column PARTSLIST whose MATNBR is wider (30) and MATGPN narrower (5); whichever of the
    ''' two subs runs last decides the file's layout.
    ''' </summary>
    Public Sub TemModelBomParts()

        Mdb = TemBomFile

        If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        Else
            Kill("C:\TOPEXP\PROD\" & Mdb & ".MDB")
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=C:\TOPEXP\PROD\" & Mdb & ".MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' error Handling
        On Error Resume Next
        Tbl = New ADOX.Table
        With Tbl
            .ParentCatalog = Cat
            .Name = "PARTSLIST"

            .Columns.Append("PNO", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATGPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MATDES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)

            ' As in TemBomParts, each of the six columns is made nullable.
            For indx As Integer = 0 To Tbl.Columns.Count - 1
                Tbl.Columns(indx).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next indx
            '3.iNDEX
            .Indexes.Append("PNO", "PNO")
            .Indexes.Append("MATNBR", "MATNBR")
        End With
        ' add tbl to table collection in Mydb database
        Cat.Tables.Append(Tbl)
        ' Cleanup is identical whatever Err holds.
        If Err.Number = -2147217857 Then
            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else

            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub

        End If


    End Sub
    ''' <summary>
    ''' Unlike the BOM subs, this one keeps an existing WOODDES.MDB: the file is created only when
    ''' Dir finds nothing.
    ''' </summary>
    Public Sub DortaRixModelDes()

        ' ProdDir is joined directly to the file name, so it must end with a path separator.
        If Trim(Dir(ProdDir & "WOODDES.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "WOODDES.MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "WOODDES.MDB" & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & "WOODDES.MDB" & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' error Handling
        On Error Resume Next
        ' If the file already holds a WOODDES table, the append below fails silently under On
        ' Error Resume Next, and the existing table and its rows stay as they were.
        Tbl = New ADOX.Table
        With Tbl
            .ParentCatalog = Cat
            .Name = "WOODDES"
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
            ' MATNME01 to MATNME30 run to 30 here, five more than in PARTSLIST.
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
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' All 43 columns (DESCODE, 30 name columns, nine doubles and three one-character
            ' flags) are made nullable.
            For indx As Integer = 0 To Tbl.Columns.Count - 1
                Tbl.Columns(indx).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next indx
            '3.iNDEX
            .Indexes.Append("DESCODE", "DESCODE")
        End With
        ' add tbl to table collection in Mydb database
        Cat.Tables.Append(Tbl)
        ' Cleanup is the same in both branches, so a failed append leaves no trace beyond Err.
        If Err.Number = -2147217857 Then

            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else

            Tbl = Nothing

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            Exit Sub

        End If
    End Sub
End Module
