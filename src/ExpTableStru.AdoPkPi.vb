' Builds password-protected Jet .MDB files through ADOX, each holding one TABLE1 of short nullable
' text columns, for three destinations. Each routine sets the module's DbsName and TblName,
' creates the database file if needed, and then opens ProSinMdl01.CatConn and attaches it to
' ProSinMdl01.Cat. It then builds ProSinMdl01.tbl and appends it under On Error Resume Next. Only
' the error number after that append decides the next step: on -2147217857 the shared objects are
' released, and on any other outcome they are released and FirstOPenFile is called.
Imports System.IO
Imports ADOX
Partial Module ExpTableStru

    Sub Pk2ToPk2()
    End Sub


    Sub AdoPkPiOrder()

        ' The file name joins the package directory and PKNO, so PKNO "123" gives CmbPkDir &
        ' "123.MDB".
        DbsName = ProSinMdl01.CmbPkDir & PKNO & ".MDB"
        TblName = "TABLE1"


        ' Dir returns an empty string when the file is missing. Both branches end with a fresh,
        ' empty database, because the Else branch deletes any existing file first and its old data
        ' is lost.
        If (Trim(Dir(DbsName, vbNormal))) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            'Create database
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' Create leaves the catalog holding an open connection, and closing it here releases
            ' the file before it is reopened below.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        Else
            Kill(DbsName)
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            'Create database
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If

        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ' A separate connection is kept in CatConn so it can be closed explicitly once the table
        ' is appended.
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        'Create table
        On Error Resume Next
        Dim I As Double
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            'Set table's name
            .Name = TblName
            'Create field
            .Columns.Append("INORDER", ADOX.DataTypeEnum.adDouble, 3)
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            'Set fields' attributes
            For I = 0 To (ProSinMdl01.tbl.Columns.Count - 1)
                ' Marks every appended column nullable, so a row may leave any field empty.
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next
            'Create index
            .Indexes.Append("PIODNB", "PIODNB")
            .Indexes.Append("INORDER", "INORDER")
        End With
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Both branches release tbl, CatConn and Cat in the same order, but only the Else branch
        ' goes on to FirstOPenFile. That branch also runs when Err.Number holds some other error.
        If Err.Number = -2147217857 Then
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            Call FirstOPenFile()
        End If

    End Sub


    '2008 Aug 5
    Sub AdoPiInPk()

        ' Unlike AdoPkPiOrder, an existing PIINPK.MDB is kept, and it is created only when
        ' missing.
        DbsName = PkDir & "PIINPK.MDB"
        TblName = "TABLE1"

        If (Trim(Dir(DbsName, vbNormal))) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ProSinMdl01.Cat = Nothing
        End If

        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        On Error Resume Next
        Dim I As Double
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            .Name = TblName
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            'Set fields' attributes
            For I = 0 To (ProSinMdl01.tbl.Columns.Count - 1)
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next
        End With
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' When the append fails with this code, the existing TABLE1 is kept unless PKG is "DELE".
        If Err.Number = -2147217857 Then
            Dim RebuildErr As Integer = 0
            Dim RebuildDesc As String = ""
            'PKG letter is DELE: recreate the table
            If PKG = "DELE" Then
                ' Clearing first means the Err.Number read after the rebuild reflects only the
                ' delete-and-rebuild steps.
                Err.Clear()
                ProSinMdl01.Cat.Tables.Delete("TABLE1")
                ' The rebuilt table has the same five nullable columns, and like the first attempt
                ' it has no indexes.
                ProSinMdl01.tbl = New ADOX.Table
                With ProSinMdl01.tbl
                    .ParentCatalog = ProSinMdl01.Cat
                    .Name = TblName
                    .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
                    .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
                    'Set fields' attributes
                    For I = 0 To (ProSinMdl01.tbl.Columns.Count - 1)
                        .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
                    Next
                End With
                ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
                ' The rebuild's error is saved before cleanup, because the Close and release lines
                ' that follow could change Err under Resume Next.
                RebuildErr = Err.Number
                RebuildDesc = Err.Description
            End If
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            ' The saved error is raised only after the connection is closed, and On Error GoTo 0
            ' lets it reach the caller instead of being swallowed. FirstOPenFile is not called on
            ' this path.
            If RebuildErr <> 0 Then
                On Error GoTo 0
                Err.Raise(RebuildErr, , RebuildDesc)
            End If
        Else
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            Call FirstOPenFile()
        End If

    End Sub

    '2008 Aug 4
    Sub AdoPkInPi()

        ' Creates the SHIPPING\PKINPI folder under DistDir when it is absent, because the database
        ' file below is placed inside it.
        If (Trim(Dir(ProSinMdl01.DistDir & "SHIPPING\PKINPI", FileAttribute.Directory))) = "" Then
            MkDir(ProSinMdl01.DistDir & "SHIPPING\PKINPI")
        End If

        ' PINO "45" gives DistDir & "SHIPPING\PKINPI\PK45.MDB".
        DbsName = ProSinMdl01.DistDir & "SHIPPING\PKINPI\PK" & PINO & ".MDB"
        TblName = "TABLE1"


        ' An existing database for this PINO is reused as it stands, since the Else branch is
        ' empty.
        If (Trim(Dir(DbsName, vbNormal))) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            'Create database
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        Else
        End If

        ProSinMdl01.Cat = New ADOX.Catalog

        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        On Error Resume Next
        Dim I As Double
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            'Set table's name
            .Name = TblName
            'Create field
            .Columns.Append("PKGNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("BTH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DOSPI", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            'Set fields' attributes
            For I = 0 To (ProSinMdl01.tbl.Columns.Count - 1)
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next
            'Create index
            .Indexes.Append("PKGNO", "PKGNO")

        End With
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' The outcome is handled as in AdoPkPiOrder: FirstOPenFile runs only when Err.Number is
        ' not -2147217857.
        If Err.Number = -2147217857 Then
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing

            ProSinMdl01.Cat = Nothing
            Call FirstOPenFile()
        End If

    End Sub

End Module
