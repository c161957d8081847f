' Makes sure a password-protected Jet database named BIGCLASS.MDB in OperDir holds TABLE1, which
' has an item number, a code, two 240-character descriptions and two groups of ten 80-character
' description columns. The method creates the file when it is missing. It then binds an ADOX
' catalog to an open ADODB connection and tries to append the full table with indexes on ITMREC
' and CODE. If the append fails with the one handled error code, the table is kept and only the
' twenty description columns are added, and only when DESEN1 is absent. A table created fresh is
' followed by a call to FirstOPenFile. All work goes through module-level variables, and errors
' are collected under Resume Next, then raised again once the connection is closed.
Partial Module ExpBrarorexA
#Region "CLASSIFICATION FILE"
    ''' <summary>
    ''' OperDir and PSWD must be set before the call. Cat, CatConn, tbl, indx0, indx1, FF1, DbsName,
    ''' TblName and strConn are module-level and are overwritten here, so other code that uses them
    ''' sees the values this method leaves behind.
    ''' </summary>
    Public Sub ClassificationFile()
        Dim I As Integer
        Dim ErrNum As Integer
        Dim ErrDesc As String = ""
        '
        DbsName = OperDir & "BIGCLASS.MDB"
        ' The handling of an existing table looks the table up by the literal "TABLE1", so a
        ' change here must be made there as well.
        TblName = "TABLE1"
        ' Dir returns an empty string when the file is not found, and only then is a new file made
        ' with the password PSWD. An existing file is opened with the same password, so both must
        ' match.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & DbsName & ";" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closing the catalog's own connection releases the newly created file before it is
            ' opened again below with a separate connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        '
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & _
            "Jet OLEDB:Database Password=" & PSWD & ";", , , )
        ' The catalog is bound to this open connection, so tables and columns appended below are
        ' written into DbsName.
        Cat.ActiveConnection = CatConn
        '
        On Error Resume Next
        ' From here on, a failing statement does not stop the method. Err holds the failure, and
        ' it is read only after Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            '
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("BIGDES1", ADOX.DataTypeEnum.adVarWChar, 240)
            .Columns.Append("BIGDES2", ADOX.DataTypeEnum.adVarWChar, 240)
            .Columns.Append("DESEN1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESEN10", ADOX.DataTypeEnum.adVarWChar, 80)
            '
            .Columns.Append("DESCH1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESCH10", ADOX.DataTypeEnum.adVarWChar, 80)
            ' Every column is made nullable, so a row can be saved with only some of the twenty
            ' description fields filled.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Unique and PrimaryKey are left at their defaults, so both indexes accept repeated
            ' values and the table has no primary key.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            '
            ' --- End of ITMREC index
            '
            ' --- Begin 2 index. On [CODE] field
            '
            indx1 = New ADOX.Index
            With indx1
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
        End With
        ' The columns, the nullable flags and both indexes are written to the file only at this
        ' point. If TABLE1 already exists, this call fails and nothing changes.
        Cat.Tables.Append(tbl)
        '
        If Err.Number = -2147217857 Then
            ' The error is cleared, so the value read after the column block reflects only
            ' failures inside that block.
            Err.Clear()
            tbl = Nothing
            ' FF1 is a module-level flag. It is reset before the scan and again afterwards, so
            ' "HAVE" never leaks out to other code.
            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' Only DESEN1 is looked for. If it is present, all twenty description columns are
                ' taken to be there, and none are added.
                If Cat.Tables("TABLE1").Columns(I).Name = "DESEN1" Then FF1 = "HAVE"
            Next
            ' For example, a TABLE1 that holds only ITMREC, CODE, BIGDES1 and BIGDES2 has no
            ' DESEN1, so all twenty columns are appended. The BIGDES columns are never checked.
            If FF1 <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("DESEN1", ADOX.DataTypeEnum.adVarWChar, 80)
                    ' -1 is True, so empty strings are allowed in each added column. Set it right
                    ' after each Append, while the column is reachable by name.
                    .Columns("DESEN1").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN2", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN2").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN3", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN3").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN4", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN4").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN5", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN5").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN6", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN6").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN7", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN7").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN8", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN8").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN9", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN9").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESEN10", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESEN10").Properties("Jet OLEDB:allow zero length").Value = -1
                    '
                    .Columns.Append("DESCH1", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH1").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH2", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH2").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH3", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH3").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH4", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH4").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH5", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH5").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH6", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH6").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH7", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH7").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH8", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH8").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH9", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH9").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("DESCH10", ADOX.DataTypeEnum.adVarWChar, 80)
                    .Columns("DESCH10").Properties("Jet OLEDB:allow zero length").Value = -1
                End With
            End If
            FF1 = ""
            ' Under Resume Next, a failed Append or property set inside the block is not raised on
            ' the spot. The error is copied here, before the cleanup statements can change Err.
            ErrNum = Err.Number
            ErrDesc = Err.Description
            ' The connection is closed before any error is raised again, so the file is not left
            ' open when the caller receives the error.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Normal error handling has to be restored first. Otherwise Err.Raise would be
            ' absorbed by Resume Next and never reach the caller.
            On Error GoTo 0
            If ErrNum <> 0 Then Err.Raise(ErrNum, , ErrDesc)
            ' An existing table leaves here, so FirstOPenFile runs only when the append did not
            ' raise this error.
            Exit Sub
        End If
        '
        ErrNum = Err.Number
        ErrDesc = Err.Description
        tbl = Nothing
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        On Error GoTo 0
        ' The error is raised again with the saved number and description, so the caller sees the
        ' original failure even though the connection has already been released.
        If ErrNum <> 0 Then Err.Raise(ErrNum, , ErrDesc)
        ' This runs only when the table was just created.
        FirstOPenFile()
    End Sub
#End Region
End Module
