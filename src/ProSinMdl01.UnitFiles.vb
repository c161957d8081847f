' Creates and prepares Jet database files through ADOX and ADODB, sharing connection, recordset,
' catalog and name variables held at module level. UnitStdFile and PiPkInvUnitFile set DbsName and
' TblName, create the folder and database when missing, then append a four-column table with three
' indexes. FirstOPenFileC reads DbsName and TblName, so those must be set before it runs.
' HdNbrCorrect writes HDSN into a registration table. DateCheck10AutoChange checks the shape of
' DateString.
Partial Module ProSinMdl01

    Sub FirstOPenFileC()
        ConnX = New ADODB.Connection
        RsX = New ADODB.Recordset

        ' DbsName and TblName are module state, normally left set by UnitStdFile or
        ' PiPkInvUnitFile.
        ConnX.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & DbsName & "; Jet OLEDB:Database Password=<DB_PASSWORD>;")
        RsX.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsX.Open(TblName, ConnX, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' On an empty table, one row is added with every field filled, saved, then deleted again,
        ' so the table ends empty.
        If RsX.RecordCount = 0 Then
            RsX.AddNew()
            Dim X As Double
            For X = 0 To RsX.Fields.Count - 1 Step 1
                ' Fields of type 202 get an empty string and every other type gets 0.
                If RsX.Fields(X).Type = 202 Then
                    RsX.Fields(X).Value = ""
                Else
                    RsX.Fields(X).Value = 0
                End If
            Next
            RsX.Update()
            RsX.MoveFirst()
            RsX.Delete(ADODB.AffectEnum.adAffectCurrent)
            RsX.Update()
        End If

        RsX.Requery()
        RsX.Close()
        ConnX.Close()
        RsX = Nothing : ConnX = Nothing
    End Sub

    Sub UserList()
    End Sub
    Sub HdNbrCorrect()
        Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString4 = "REGDATA"

        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset

        ' Mdb4 ends with a semicolon, which separates Data Source from the password key that
        ' follows; dropping it from Mdb4 would merge the two values.
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=<REG_DB_PASSWORD>;")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp4 is "Y" only while Rs4 is open and is reset to "N" after the close.
        RsOp4 = "Y"

        ' Only the first record is changed, and both fields get the same trimmed HDSN; an empty
        ' table is left untouched.
        If Rs4.RecordCount > 0 Then
            Rs4.MoveFirst()
            Rs4.Fields("LHDNO").Value = Trim(HDSN)
            Rs4.Fields("NOWHDNO").Value = Trim(HDSN)
            Rs4.Update()
        End If

        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
    End Sub

    Public Sub DateCheck10AutoChange()
        ' Only the shape is checked here: "2024.03.15" has length 10 with dots at positions 5 and
        ' 8 and passes, while "2024-03-15" fails and sets DoIt to "N". DoIt is never set on the
        ' passing path.
        If Len(Trim(DateString)) = 10 And Trim(Mid(DateString, 5, 1)) = "." And Trim(Mid(DateString, 8, 1)) = "." Then
            ' Month and day must both be numeric and between 1 and 12 and between 1 and 31.
            If IsNumeric(Mid(DateString, 6, 2)) AndAlso IsNumeric(Mid(DateString, 9, 2)) AndAlso (Mid(DateString, 6, 2) <= 12 And Mid(DateString, 9, 2) <= 31 And Mid(DateString, 6, 2) > 0 And Mid(DateString, 9, 2) > 0) Then
                If Mid(DateString, 6, 2) = 2 Or Mid(DateString, 9, 2) = 29 Then
                Else
                    If IsDate(Mid(DateString, 1, 4) & "/" & Mid(DateString, 6, 2) & "/" & Mid(DateString, 9, 2)) AndAlso CDate(Mid(DateString, 1, 4) & "/" & Mid(DateString, 6, 2) & "/" & Mid(DateString, 9, 2)) < CDate("2003/01/01") Then
                    End If
                End If
            End If
        Else
            DoIt = "N"
        End If

    End Sub
    Sub UnitStdFile()
        Dim DbdName As String
        DbdName = DistDir & "UNITFILE"
        Dim X1 As Integer
        ' Dir returns an empty string when the folder is missing, so MkDir runs only once.
        If Trim(Dir(DbdName, FileAttribute.Directory)) = "" Then
            MkDir(DbdName)
        End If
        DbsName = DistDir & "UNITFILE\UNITSTD.MDB" : TblName = "TABLE1"
        ' A new database is created, password protected, only when the file is missing, and the
        ' catalog's own connection is closed at once.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on errors are not raised, so a failing column, index or table append only
        ' leaves its code in Err.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UNITQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            ' Every appended column is made nullable.
            For X1 = 0 To tbl.Columns.Count - 1 Step 1
                .Columns(X1).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With

        indx0 = New ADOX.Index
        With indx0
            .Name = "ITMREC"
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
        End With

        indx1 = New ADOX.Index
        With indx1
            .Name = "UNIT"
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar)
        End With

        indx2 = New ADOX.Index
        With indx2
            .Name = "CUNIT"
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar)
        End With

        tbl.Indexes.Append(indx0)
        tbl.Indexes.Append(indx1)
        tbl.Indexes.Append(indx2)

        With Cat
            .Tables.Append(tbl)
        End With
        ' Both branches release the table, connection and catalog in the same way, so the state
        ' after return does not depend on the error code.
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
    Public Sub PiPkInvUnitFile()
        Dim DbdName As String

        DbdName = "C:\TOPEXP\UNITFILE"

        If Trim(Dir(DbdName, FileAttribute.Directory)) = "" Then
            MkDir(DbdName)
        End If

        ' Each PINO value gets its own database file, with the same table name as UnitStdFile.
        DbsName = "C:\TOPEXP\UNITFILE\" & PINO & ".MDB" : TblName = "TABLE1"

        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("UNITQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)

            For X1 As Integer = 0 To tbl.Columns.Count - 1 Step 1
                .Columns(X1).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With

        indx0 = New ADOX.Index
        With indx0
            .Name = "ITMREC"
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
        End With

        indx1 = New ADOX.Index
        With indx1
            .Name = "UNIT"
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar)
        End With

        indx2 = New ADOX.Index
        With indx2
            .Name = "CUNIT"
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar)
        End With

        tbl.Indexes.Append(indx0)
        tbl.Indexes.Append(indx1)
        tbl.Indexes.Append(indx2)

        With Cat
            .Tables.Append(tbl)
        End With
        ' Only when Err holds a code other than this one is FirstOPenFile called, with DbsName and
        ' TblName still set to this file and table.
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
            FirstOPenFile()

        End If
    End Sub
End Module
