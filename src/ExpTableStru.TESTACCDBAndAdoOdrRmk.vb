' Ensures that a password-protected Access database file exists and holds a remark table. The
' table has one FCTY text column, thirty RMK text columns and an index named FCTY. Each sub
' creates the file through an ADOX Catalog when Dir finds nothing, then reopens it over an ADODB
' connection bound to the catalog, and builds and appends the table while On Error Resume Next
' defers errors. Both subs work through shared module variables (DbsName, TblName, Cat, CatConn,
' tbl, indx0, PSWD), overwrite them on each call and release the catalog and connection before
' leaving. TESTACCDB uses a fixed .accdb path with the ACE provider. AdoOdrRmk uses ODRRMK.MDB
' under OperDir with the Jet provider, and it also adds the index to an existing table that lacks
' it.
Imports ADOX
Imports ADODB
Imports System.IO
Imports System.Math
Imports System.Data.OleDb
Partial Module ExpTableStru
    Sub TESTACCDB()
        DbsName = "c:\ADVFILE\TEST.accdb" : TblName = "TABLE1"
        ' Dir returns an empty string when the file is missing, so Catalog.Create runs only when
        ' there is no file yet, with the password in the connection string. Cat is then set to
        ' Nothing, and a new Catalog is built below.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.ACE.OLEDB.12.0 ;Data Source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New Catalog
        CatConn = New ADODB.Connection
        ' The catalog needs this open connection as its ActiveConnection before Tables.Append can
        ' write the new table into the file.
        CatConn.Open("Provider=Microsoft.ACE.OLEDB.12.0;data source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the sub at once. The Err.Number checks after
        ' Tables.Append decide what happens.
        On Error Resume Next
        tbl = New Table
        Dim I As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Type 202 is adVarWChar. FCTY holds up to 8 characters and each RMK column up to 75,
            ' for 31 columns in all.
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("RMK01", 202, 75)
            .Columns.Append("RMK02", 202, 75)
            .Columns.Append("RMK03", 202, 75)
            .Columns.Append("RMK04", 202, 75)
            .Columns.Append("RMK05", 202, 75)
            .Columns.Append("RMK06", 202, 75)
            .Columns.Append("RMK07", 202, 75)
            .Columns.Append("RMK08", 202, 75)
            .Columns.Append("RMK09", 202, 75)
            .Columns.Append("RMK10", 202, 75)
            .Columns.Append("RMK11", 202, 75)
            .Columns.Append("RMK12", 202, 75)
            .Columns.Append("RMK13", 202, 75)
            .Columns.Append("RMK14", 202, 75)
            .Columns.Append("RMK15", 202, 75)
            .Columns.Append("RMK16", 202, 75)
            .Columns.Append("RMK17", 202, 75)
            .Columns.Append("RMK18", 202, 75)
            .Columns.Append("RMK19", 202, 75)
            .Columns.Append("RMK20", 202, 75)
            .Columns.Append("RMK21", 202, 75)
            .Columns.Append("RMK22", 202, 75)
            .Columns.Append("RMK23", 202, 75)
            .Columns.Append("RMK24", 202, 75)
            .Columns.Append("RMK25", 202, 75)
            .Columns.Append("RMK26", 202, 75)
            .Columns.Append("RMK27", 202, 75)
            .Columns.Append("RMK28", 202, 75)
            .Columns.Append("RMK29", 202, 75)
            .Columns.Append("RMK30", 202, 75)
            For I = 0 To .Columns.Count - 1
                .Columns(I).Attributes = 2
            Next
            ' The index named FCTY covers the single FCTY column and is attached to the table
            ' before the table is appended to the catalog.
            indx0 = New Index
            With indx0
                .Name = "FCTY"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx0)
        End With
        Cat.Tables.Append(tbl)
        ' On this error number the error is cleared and the sub returns quietly. Any other error
        ' stays in Err and is raised after the connection is closed. Both branches release tbl,
        ' the connection and the catalog.
        If Err.Number = -2147217857 Then
            tbl = Nothing : Err.Clear()
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        End If
        If Err.Number <> 0 Then
            ' Number, source and description are copied first because On Error GoTo 0 resets the
            ' Err object. Raising the copies hands the original error to the caller.
            Dim ErrNo As Integer = Err.Number, ErrSrc As String = Err.Source, ErrDsc As String = Err.Description
            On Error GoTo 0
            Err.Raise(ErrNo, ErrSrc, ErrDsc)
        End If
        Exit Sub
    End Sub
    Sub AdoOdrRmk()
        ' OperDir must end with a path separator. For example, "C:\DATA\" gives
        ' "C:\DATA\ODRRMK.MDB".
        DbsName = OperDir & "ODRRMK.MDB" : TblName = "ODRRMK"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the sub at once. Err.Number after Tables.Append decides
        ' the branch, and any other error is raised again at the end.
        On Error Resume Next
        tbl = New Table
        Dim I As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("RMK01", 202, 75)
            .Columns.Append("RMK02", 202, 75)
            .Columns.Append("RMK03", 202, 75)
            .Columns.Append("RMK04", 202, 75)
            .Columns.Append("RMK05", 202, 75)
            .Columns.Append("RMK06", 202, 75)
            .Columns.Append("RMK07", 202, 75)
            .Columns.Append("RMK08", 202, 75)
            .Columns.Append("RMK09", 202, 75)
            .Columns.Append("RMK10", 202, 75)
            .Columns.Append("RMK11", 202, 75)
            .Columns.Append("RMK12", 202, 75)
            .Columns.Append("RMK13", 202, 75)
            .Columns.Append("RMK14", 202, 75)
            .Columns.Append("RMK15", 202, 75)
            .Columns.Append("RMK16", 202, 75)
            .Columns.Append("RMK17", 202, 75)
            .Columns.Append("RMK18", 202, 75)
            .Columns.Append("RMK19", 202, 75)
            .Columns.Append("RMK20", 202, 75)
            .Columns.Append("RMK21", 202, 75)
            .Columns.Append("RMK22", 202, 75)
            .Columns.Append("RMK23", 202, 75)
            .Columns.Append("RMK24", 202, 75)
            .Columns.Append("RMK25", 202, 75)
            .Columns.Append("RMK26", 202, 75)
            .Columns.Append("RMK27", 202, 75)
            .Columns.Append("RMK28", 202, 75)
            .Columns.Append("RMK29", 202, 75)
            .Columns.Append("RMK30", 202, 75)
            For I = 0 To .Columns.Count - 1
                .Columns(I).Attributes = 2
            Next
            indx0 = New Index
            With indx0
                .Name = "FCTY"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx0)
        End With
        Cat.Tables.Append(tbl)
        ' On this error number the table already in the file is kept, and only its indexes are
        ' scanned. FF1 becomes "HAVE" when one of them is named FCTY, and a new FCTY index is
        ' appended only when none matched. FF1 is reset to an empty string afterwards.
        If Err.Number = -2147217857 Then
            tbl = Nothing : FF1 = "" : Err.Clear()
            For I = 0 To Cat.Tables("ODRRMK").Indexes.Count - 1
                If Cat.Tables("ODRRMK").Indexes(I).Name = "FCTY" Then
                    FF1 = "HAVE"
                End If
            Next I
            If FF1 <> "HAVE" Then
                indx0 = New Index
                With indx0
                    .Name = "FCTY"
                    .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                End With
                ' Appending through the catalog's own table writes the index to the existing file.
                ' An error here stays in Err and is raised after the connection is closed.
                Cat.Tables("ODRRMK").Indexes.Append(indx0)
                CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Else
                CatConn.Close() : CatConn = Nothing : Cat = Nothing
            End If : FF1 = ""
        Else
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        End If
        If Err.Number <> 0 Then
            Dim ErrNo As Integer = Err.Number, ErrSrc As String = Err.Source, ErrDsc As String = Err.Description
            On Error GoTo 0
            Err.Raise(ErrNo, ErrSrc, ErrDsc)
        End If
        Exit Sub
    End Sub

End Module
