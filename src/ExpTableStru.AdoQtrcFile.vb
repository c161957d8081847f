' Makes sure the password-protected Jet database QTRECORD.MDB exists under OperDir and holds a
' QTRECORD table in the current layout. AdoQtrcFile creates the file when Dir finds none, then
' builds a 67-column table definition through an ADOX Catalog bound to an open ADODB connection
' and tries to append it. A successful append leads on to FirstOPenFile, one specific append error
' code runs checks on the table already in the file, and any other error is rethrown. Catalog,
' connection and table objects live in shared variables and are released before either exit.
Imports ADOX
Partial Module ExpTableStru
    Public Sub AdoQtrcFile()
        '建数据库及表
        DbsName = OperDir & "QTRECORD.MDB"
        TblName = "QTRECORD"
        ' Dir returns an empty string when no file matches, so a new database is created only when
        ' the file is missing; an existing file and its data are kept.
        If Trim$(Dir(DbsName)) = "" Then
            'mdb  FILE NOT EXIT
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";" + "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes a new empty .mdb protected by PSWD; the catalog is dropped at
            ' once and reopened below through an explicit connection, so new and existing files
            ' take the same path.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on runtime errors are suppressed and only recorded in Err, which is how the
        ' Append result is read below; failures in creating or opening the file above still reach
        ' the caller.
        On Error Resume Next
        tbl = New Table
        Dim I As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DATE", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CUSTOMER", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("TLE", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ADDRESS", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("COUNTRY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TERMS", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HEAD", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("RATE", DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QCAC", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FREIGHT", DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAKER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUMRK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("TERM1", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("SHMK1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDMK1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("INSUR", DataTypeEnum.adDouble, 8)
            ' Marks all 67 columns nullable so rows can be saved with any field empty; this works
            ' on the definition, before the table is added to the catalog.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next I
            ' Each index takes the same name as its single column.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")
        End With
        Cat.Tables.Append(tbl)
        ' Only this error code from the table Append leads to the upgrade checks on the existing
        ' table; success takes the Else branch, which ends in FirstOPenFile, and any other error
        ' is raised to the caller there.
        If Err.Number = -2147217857 Then
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")
            Mdb10 = OperDir & "QTRECORD.MDB" & ";"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs10.CursorLocation = 2
            SqlString10 = "QTRECORD"
            ' Opens the table directly (option 512) with a keyset cursor only to read its field
            ' count; no rows are read or changed.
            Rs10.Open(SqlString10, Conn10, 1, 3, 512)
            FF1 = Rs10.Fields.Count
            Rs10.Close()
            Conn10.Close()
            ' The new definition ends with INSUR as its 67th column, so a table with exactly 66
            ' fields gets INSUR appended; any other count, such as 67, leaves the columns
            ' unchanged.
            If FF1 = 66 Then
                Cat.Tables("QTRECORD").Columns.Append("INSUR", DataTypeEnum.adDouble, 8)
                Cat.Tables("QTRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' The definition above sizes SHMK1 at 30; an existing table whose SHMK1 is still 20
            ' sets the shared flag QtRcChange to Y, any other size sets N.
            If Cat.Tables("QTRECORD").Columns("SHMK1").DefinedSize = 20 Then
                QtRcChange = "Y"
            Else
                QtRcChange = "N"
            End If
            ' This branch releases the catalog objects and returns without calling FirstOPenFile.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            Dim AppendErr As Exception = Nothing
            ' The error is captured before cleanup so the exception thrown is the one Append left,
            ' not one raised by the Close calls while Resume Next is active.
            If Err.Number <> 0 Then AppendErr = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If AppendErr IsNot Nothing Then
                ' Resume Next is switched off first; otherwise the Throw would itself be
                ' suppressed.
                On Error GoTo 0
                Throw AppendErr
            End If
            ' Runs only when the Append succeeded.
            Call FirstOPenFile()
        End If
    End Sub
End Module
