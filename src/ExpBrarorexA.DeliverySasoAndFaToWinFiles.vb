' Four public procedures each make sure a Jet database file protected by PSWD exists and holds a
' table named TABLE1 with a fixed layout of nullable columns and indexes, then hand over to
' FirstOPenFile. Each follows the same path: set DbsName and TblName, create the file with ADOX if
' needed, open an ADODB connection and attach it to a catalog, build the table definition, append
' it, then release the objects. They all work through the same shared variables (DbsName, strConn,
' Cat, CatConn, tbl, i and the index objects), so one call must finish before another reads them.
' Only DeliveryTempWorkFile uses a fixed folder and always starts from a fresh file; the others
' keep an existing file under OperDir.
Imports System.IO
Imports adox
Partial Module ExpBrarorexA


    ''' <summary>
    ''' Builds OperDir &amp; "DADVISE.MDB" with its TABLE1; an existing file is reused as it is, and
    ''' nothing in it is deleted.
    ''' </summary>
    Public Sub DeliveryAdviseFile()

        ' OperDir is joined directly, so it must already end with a path separator; for example,
        ' OperDir "D:\WORK\" gives "D:\WORK\DADVISE.MDB", while "D:\WORK" would give
        ' "D:\WORKDADVISE.MDB".
        DbsName = OperDir & "DADVISE.MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when no normal file matches DbsName, so the creation branch
        ' runs only when the file is missing.
        If (Trim(Dir(DbsName, FileAttribute.Normal)) = "") Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create writes the new empty MDB and leaves its own connection open; closing
            ' it here releases the file before the separate connection below opens it.
            Cat = New CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' INITIAL TABLES

        Cat = New CatalogClass
        ' A second connection is opened explicitly and given to the catalog, so it can be closed
        ' by name at the end; the -1 argument leaves the connect options unspecified, so Open
        ' finishes before the next line runs.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "data source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' MANG TABLE RA LAM VIC

        On Error Resume Next

        ' From here on, errors do not stop the procedure because On Error Resume Next is in force
        ' above; a failure in the column or index setup passes silently, and only Err.Number after
        ' the table append is inspected.
        tbl = New adox.Table
        With tbl

            ' ParentCatalog ties the new table to the open catalog before any column or index is
            ' added, so those objects are built against the Jet provider of this file.
            .ParentCatalog = Cat
            .Name = TblName

            ' Text columns use adVarWChar with the number as the maximum length in characters; for
            ' example, PINUMBER holds up to 14 characters and PTMK exactly one at most.
            .Columns.Append("PTMK", adox.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHMK", adox.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("PINUMBER", adox.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", adox.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CMBODR", adox.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("RMK01", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK02", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK03", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK04", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK05", adox.DataTypeEnum.adVarWChar, 20)

            ' ODRDTE and DELDTE are the only non-text columns in this table.
            .Columns.Append("ODRDTE", adox.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", adox.DataTypeEnum.adDate, 10)

            .Columns.Append("FCTY", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYSNME", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("ADD1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NAME", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("EMAIL1", adox.DataTypeEnum.adVarWChar, 40)

            .Columns.Append("WSCODE", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSNAME", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSADD1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSADD2", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSSNME", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSATN", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSTEL1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSFAX1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSEMAIL1", adox.DataTypeEnum.adVarWChar, 40)

            ' All 29 columns appended above are marked nullable, so rows can be written with any
            ' field left empty; a column appended after this loop would not get this attribute.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next

            ' Composite index ordered by PINUMBER then FCTY; ADOX indexes are not unique unless
            ' Unique is set, so several rows may share the same pair.
            indx0 = New adox.Index
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx0) ' non unique index

            indx1 = New adox.Index
            With indx1
                .Name = "ODRNBR"
                .Columns.Append("ODRNBR")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx1) ' non unique index

            ' Index named FCTY orders by FCTY then DELDTE; its Unique property is left unset as
            ' well, so duplicates are allowed.
            indx2 = New adox.Index
            With indx2
                .Name = "FCTY"
                .Columns.Append("FCTY")
                .Columns.Append("DELDTE")
            End With
            tbl.Indexes.Append(indx2)

            ' Single-column index on FCTYSNME, also left non-unique.
            indx3 = New adox.Index
            With indx3
                .Name = "FCTYSNME"
                .Columns.Append("FCTYSNME")
            End With
            tbl.Indexes.Append(indx3)



        End With

        ' Tables.Append is the step that writes the definition into the file; its outcome decides
        ' whether FirstOPenFile runs.
        Cat.Tables.Append(tbl)
        ' Both branches release tbl, CatConn and Cat in the same way; the only difference is that
        ' FirstOPenFile is skipped when Err.Number equals this code, while any other error, or
        ' none, leads on to FirstOPenFile.
        If Err.Number = &H80040E3F Then

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            ' FirstOPenFile runs only after this procedure's connection is closed, so that
            ' connection no longer holds the file.
            FirstOPenFile()

        End If


    End Sub

    ''' <summary>
    ''' Prepares a work file at the fixed path C:\ADVFILE\TEMPADV.MDB; an existing file is deleted
    ''' and recreated on each call, so the table always starts empty. Its layout repeats the one in
    ''' DeliveryAdviseFile, so the two need to be changed together to stay alike.
    ''' </summary>
    Public Sub DeliveryTempWorkFile()


        ' MkDir runs only when Dir finds no directory named C:\ADVFILE, and it creates just that
        ' single folder level.
        If (Dir(Trim("C:\ADVFILE"), vbDirectory) = "") Then

            MkDir("C:\ADVFILE")

        End If
        DbsName = "C:\ADVFILE\TEMPADV.MDB"
        TblName = "TABLE1"

        If (Trim(Dir(DbsName, FileAttribute.Normal)) = "") Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing

        Else

            ' Kill clears the path so that Create can write a new file; this runs before On Error
            ' Resume Next, so a file that cannot be deleted raises an exception out of the
            ' procedure.
            Kill(DbsName)

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing

        End If

        ' INITIAL TABLES

        Cat = New CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "data source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' MANG TABLE RA LAM VIC

        On Error Resume Next

        ' The definition below matches DeliveryAdviseFile column for column, including the 29
        ' nullable columns and the same four indexes.
        tbl = New adox.Table
        With tbl

            .ParentCatalog = Cat
            .Name = TblName

            .Columns.Append("PTMK", adox.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHMK", adox.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("PINUMBER", adox.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", adox.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CMBODR", adox.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("RMK01", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK02", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK03", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK04", adox.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RMK05", adox.DataTypeEnum.adVarWChar, 20)

            .Columns.Append("ODRDTE", adox.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", adox.DataTypeEnum.adDate, 10)

            .Columns.Append("FCTY", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYSNME", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("ADD1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NAME", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("EMAIL1", adox.DataTypeEnum.adVarWChar, 40)

            .Columns.Append("WSCODE", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSNAME", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSADD1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSADD2", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSSNME", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSATN", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("WSTEL1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSFAX1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("WSEMAIL1", adox.DataTypeEnum.adVarWChar, 40)

            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next

            indx0 = New adox.Index
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx0) ' non unique index

            indx1 = New adox.Index
            With indx1
                .Name = "ODRNBR"
                .Columns.Append("ODRNBR")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx1) ' non unique index

            indx2 = New adox.Index
            With indx2
                .Name = "FCTY"
                .Columns.Append("FCTY")
                .Columns.Append("DELDTE")
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New adox.Index
            With indx3
                .Name = "FCTYSNME"
                .Columns.Append("FCTYSNME")
            End With
            tbl.Indexes.Append(indx3)


        End With

        Cat.Tables.Append(tbl)
        If Err.Number = &H80040E3F Then

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            ' FirstOPenFile is reached whenever the append does not end with the checked error
            ' code.
            FirstOPenFile()

        End If

    End Sub

    ''' <summary>
    ''' Keeps OperDir &amp; "SASO.MDB" with a TABLE1 of 25 columns: ITMREC, SASONBR, FCTY and 22
    ''' description fields. An existing file is reused without deleting anything in it.
    ''' </summary>
    Public Sub SasoFile()

        DbsName = OperDir & "SASO.MDB"
        TblName = "TABLE1"

        ' The same missing-file test as above; an existing file goes straight to the table step.
        If (Trim(Dir(DbsName, FileAttribute.Normal)) = "") Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' INITIAL TABLES

        Cat = New CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "data source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' MANG TABLE RA LAM VIC

        On Error Resume Next

        tbl = New adox.Table
        With tbl

            .ParentCatalog = Cat
            .Name = TblName

            ' ITMREC is stored as adDouble, the only numeric column in this table, and it gets its
            ' own index below.
            .Columns.Append("ITMREC", adox.DataTypeEnum.adDouble, 10)
            ' SASONBR allows up to 22 characters, the longest text key in this file.
            .Columns.Append("SASONBR", adox.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTY", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SDES1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDES2", adox.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DES1", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", adox.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DES6", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", adox.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DES11", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES12", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES13", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES14", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES15", adox.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DES16", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES17", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES18", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES19", adox.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES20", adox.DataTypeEnum.adVarWChar, 30)


            ' All 25 columns are made nullable, so a row may carry any number of the description
            ' fields left empty.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next

            ' Two separate single-column indexes, one on ITMREC and one on SASONBR; neither sets
            ' Unique, so repeated values are allowed.
            indx0 = New adox.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx0) ' non unique index

            indx1 = New adox.Index
            With indx1
                .Name = "SASONBR"
                .Columns.Append("SASONBR")
            End With
            tbl.Indexes.Append(indx1) ' non unique index

        End With

        Cat.Tables.Append(tbl)
        ' The same test on the append result as in the other procedures decides whether
        ' FirstOPenFile follows.
        If Err.Number = &H80040E3F Then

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

    ''' <summary>
    ''' Keeps OperDir &amp; "FATOWIN.MDB" with a two-column TABLE1, FCTY and a one-character
    ''' TFRMARK, indexed on FCTY.
    ''' </summary>
    Public Sub DosFaForceToWin()

        DbsName = OperDir & "FATOWIN.MDB"
        TblName = "TABLE1"

        If (Trim(Dir(DbsName, FileAttribute.Normal)) = "") Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "Data Source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' INITIAL TABLES

        Cat = New CatalogClass
        ' This explicit connection is the one closed at the end in both branches.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                           "data source=" & DbsName & ";" & _
                           "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' MANG TABLE RA LAM VIC

        On Error Resume Next

        tbl = New adox.Table
        With tbl

            .ParentCatalog = Cat
            .Name = TblName

            ' FCTY has the same 8-character length it has in the other tables built here.
            .Columns.Append("FCTY", adox.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TFRMARK", adox.DataTypeEnum.adVarWChar, 1)

            ' Both columns are made nullable, so a row may hold FCTY without TFRMARK.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next


            ' The index name and its only column are both FCTY; it is not unique, so one FCTY
            ' value may appear in several rows.
            indx0 = New adox.Index
            With indx0
                .Name = "FCTY"
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx0) ' non unique index


        End With

        Cat.Tables.Append(tbl)
        ' FirstOPenFile is skipped only when Err.Number equals this code; the cleanup is the same
        ' either way.
        If Err.Number = &H80040E3F Then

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
