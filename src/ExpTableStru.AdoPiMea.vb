' Builds a password-protected Jet database named from PINO under C:\TOPEXP\SHIPPING\PIMEA and
' defines TABLE1 in it through ADOX. Each routine first ensures the folder exists, then creates
' the file if it is absent, or deletes and recreates it when OLDNEW is "BGN". It then opens a
' connection, builds the columns and indexes, and appends the table. Both routines share
' module-level variables (DbsName, TblName, strConn, Cat, CatConn, tbl and the index objects), so
' each call overwrites what the previous call left in them. The MEA file gets fifteen columns and
' three indexes; the QTY file gets six columns and two.
Imports ADODB
Imports ADOX
Partial Module ExpTableStru

    Sub AdoPiMea()
        ' Dir returns an empty string when the folder is missing, so MkDir runs only in that case.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PIMEA", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\PIMEA")
        DbsName = "C:\TOPEXP\SHIPPING\PIMEA\MEA" & PINO & ".MDB"
        TblName = "TABLE1"
        ' An existing file is kept unless OLDNEW is "BGN", so the table append below may meet a
        ' TABLE1 that already exists.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' Cat.Create writes an empty database protected by PSWD. The catalog is dropped right
            ' away because a separate ADODB connection is opened below for the table work.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        Else
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        ' This uses the same DbsName and PSWD as the create step; if they differ, the open fails
        ' before error trapping begins.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine. A failed Columns.Append or Tables.Append
        ' only sets Err, and execution goes on to the cleanup.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The type codes come from ADO DataTypeEnum: 202 is adVarWChar, 5 is adDouble and 7 is
            ' adDate.
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("SNME", 202, 8)
            .Columns.Append("PIODNB", 202, 14)
            .Columns.Append("BATCH", 202, 2)
            .Columns.Append("SUBPKG", 5, 5)
            .Columns.Append("DEPT", 202, 2)
            .Columns.Append("ODRDTE", 7, 10)
            .Columns.Append("DELDTE", 7, 10)
            .Columns.Append("SUBMEA", 5, 11)
            .Columns.Append("SUBTGW", 5, 11)
            .Columns.Append("SUBAMT", 5, 11)
            .Columns.Append("RESMEA", 5, 11)
            .Columns.Append("RESTGW", 5, 11)
            .Columns.Append("RESAMT", 5, 11)
            .Columns.Append("CHO1", 202, 1)
            Dim J2 As Double
            For J2 = 0 To tbl.Columns.Count - 1
                ' Attribute 2 is adColNullable, so every column appended above accepts Null.
                .Columns(J2).Attributes = 2
            Next
            ' ADOX indexes default to non-unique and non-primary, so duplicate FCTY/PIODNB pairs
            ' are allowed.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "FCTYPINO"
                .Columns.Append("FCTY")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "PINOFCTY"
                .Columns.Append("PIODNB")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.IndexClass
            With indx2
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx2)
        End With
        ' The columns and indexes reach the file only here, when the table is appended to the
        ' catalog.
        Cat.Tables.Append(tbl)
        ' Both branches release the same objects, so the connection is closed whether or not this
        ' error code was raised.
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
    ''' <summary>
    ''' Follows the same steps as AdoPiMea, but for the QTY file with a smaller column set.
    ''' </summary>
    Sub AdoPiInPiMea()
        If Trim(Dir("C:\TOPEXP\SHIPPING\PIMEA", vbDirectory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\PIMEA")
        DbsName = "C:\TOPEXP\SHIPPING\PIMEA\QTY" & PINO & ".MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        Else
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' As above, a failed append of an existing TABLE1 is passed over silently.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PIODNB", 202, 14)
            .Columns.Append("BATCH", 202, 2)
            .Columns.Append("DEPT", 202, 2)
            .Columns.Append("ODRDTE", 7, 10)
            .Columns.Append("DELDTE", 7, 10)
            .Columns.Append("CHO1", 202, 1)
            Dim J2 As Double
            For J2 = 0 To tbl.Columns.Count - 1
                .Columns(J2).Attributes = 2
            Next
            indx0 = New ADOX.IndexClass
            With indx0
                ' The index named PINO covers PIODNB only; PINOBTH adds BATCH for lookups by order
                ' and batch.
                .Name = "PINO"
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "PINOBTH"
                .Columns.Append("PIODNB")
                .Columns.Append("BATCH")
            End With
            tbl.Indexes.Append(indx1)
        End With
        Cat.Tables.Append(tbl)
        ' The file is left closed either way, so a later call can delete or reopen it.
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
