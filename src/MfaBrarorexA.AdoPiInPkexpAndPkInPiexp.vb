' Builds Jet .MDB export files that hold one table, TABLE1, with five nullable text columns, using
' ADOX to create the file and table over an ADODB connection. Both routines read paths and flags
' from ExpTableStru and write the chosen file and table names back into its DbsName and TblName.
' They share the module-level Cat, CatConn and tbl objects, and each routine creates, uses and
' releases them before it returns. AdoPiInPkexp reuses an existing file under PkDir, while
' AdoPkInPiexp always rebuilds a file named after PINO and adds an index on PKGNO.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic
Imports System

Partial Module MfaBrarorexA

    ''' <summary>
    ''' Makes PIINPK.MDB if it is missing, then tries to add TABLE1. If Err.Number is -2147217857
    ''' and PKG is "DELE", the table is dropped and rebuilt, so its rows are lost. With any other
    ''' PKG value the existing table is left as it was, and any other error code is ignored.
    ''' </summary>
    Public Sub AdoPiInPkexp()
        Dim I As Double

        ' PkDir is joined directly to the file name, so it must end with a separator; for example,
        ' "C:\X\" gives "C:\X\PIINPK.MDB".
        ExpTableStru.DbsName = ExpTableStru.PkDir & "PIINPK.MDB"
        ExpTableStru.TblName = "TABLE1"
        '先檢查檔案若不存在 則開新檔案
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            '不存在 則開新檔案
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                         "Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create makes the empty file and leaves a connection open, which is closed
            ' here before the file is opened again below.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)   'DB File Create 
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                       "data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, every runtime error is swallowed, and the only check is Err.Number after
        ' the table Append.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            ' Marks each appended column nullable, so rows may leave any of the five fields empty.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next I
        End With
        Cat.Tables.Append(tbl)
        '
        If Err.Number = -2147217857 Then
            If ExpTableStru.PKG = "DELE" Then
                '存在 則先DELETE後 再開存
                Cat.Tables.Delete(("TABLE1"))
                tbl = New ADOX.Table
                With tbl
                    .ParentCatalog = Cat
                    .Name = ExpTableStru.TblName
                    .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
                    For I = 0 To tbl.Columns.Count - 1
                        .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
                    Next I
                End With
                Cat.Tables.Append(tbl)
            End If
            ' Both branches release tbl and close and clear CatConn and Cat, whatever the error
            ' outcome.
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
    ''' Ensures the PKINPI folder exists, builds a per-PINO database path, replaces any file already
    ''' there with a new empty database, and creates TABLE1 in it with an index on PKGNO.
    ''' </summary>
    Public Sub AdoPkInPiexp()
        Dim I As Double

        '##先檢查檔案若不存在 則開新檔案
        If Trim(Dir("C:\TOPEXP\SHIPPING\" & "PKINPI", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP\SHIPPING\" & "PKINPI")
        ' For example, PINO "123" gives C:\TOPEXP\SHIPPING\PKINPI\PK123.MDB.
        ExpTableStru.DbsName = "C:\TOPEXP\SHIPPING\PKINPI\PK" & ExpTableStru.PINO & ".MDB"   'USE PINO
        ExpTableStru.TblName = "TABLE1"
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            '不存在 則開新檔案
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                         "Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)   'DB File Create
            Cat.ActiveConnection.Close()
            Cat = Nothing
        Else
            ' Kill deletes the old file before Create, so each run starts from an empty database
            ' and earlier rows are not kept.
            Kill(ExpTableStru.DbsName)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                         "Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)   'DB File Create
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Since the file was just created, the DELE branch below runs only if the Append raises
        ' that specific error code.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next I
            '20140513
            .Indexes.Append("PKGNO", "PKGNO")
        End With
        ' The table goes in with its PKGNO index, which is not marked unique, so repeated package
        ' numbers are still accepted.
        Cat.Tables.Append(tbl)
        '
        If Err.Number = -2147217857 Then
            If ExpTableStru.PKG = "DELE" Then
                Cat.Tables.Delete(("TABLE1"))
                tbl = New ADOX.Table
                With tbl
                    .ParentCatalog = Cat
                    .Name = ExpTableStru.TblName
                    .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
                    For I = 0 To tbl.Columns.Count - 1
                        .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
                    Next I
                    '20140513
                    .Indexes.Append("PKGNO", "PKGNO")
                End With
                Cat.Tables.Append(tbl)
            End If
            ' The same cleanup runs on both paths, so the connection is never left open after the
            ' routine ends.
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
