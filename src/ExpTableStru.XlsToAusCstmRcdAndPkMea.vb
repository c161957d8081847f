' Builds password-protected Jet .mdb files, each holding one table, through ADOX. Each routine
' creates the database file when Dir finds none, opens it on the module-wide CatConn, assigns that
' connection to a fresh Catalog, describes the table's columns and indexes, and appends the table.
' All four routines share module-level state (DbsName, TblName, strConn, Cat, CatConn, tbl, indx0
' to indx2) and read PSWD, plus OperDir or PKNO and OLDNEW, which must be set before the call.
' Errors during table building are suppressed, and Err.Number afterwards decides whether
' XlsToAusCstmRcd and AdoSignFile go on to call FirstOPenFile; the two PKMEA routines only release
' their objects.
Partial Module ExpTableStru
    ''' <summary>
    ''' Ensures OperDir's CSXLSRCDAUS.MDB holds table CSXLSRCDAUS with 56 nullable columns: 52
    ''' sixteen-character text fields, a 14-character CSTMFCTY and three Double columns. OperDir is
    ''' concatenated directly, so it needs its trailing separator.
    ''' </summary>
    Sub XlsToAusCstmRcd()
        Dim i As Double
        DbsName = OperDir & "CSXLSRCDAUS.MDB"
        TblName = "CSXLSRCDAUS"
        ' Dir returns an empty string when the file is absent, so a new empty database is created
        ' only on first use; an existing file is reused as is.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closes the connection that Create left open, so the file can be reopened below on
            ' CatConn.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' A second Catalog is built for the table work whether or not the file was just created,
        ' and it works through CatConn, opened with the same password.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & _
                               "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ACtiveConnection = CatConn
        ' From here on, failing steps are skipped rather than raised, so a partly defined table
        ' may still be appended and the outcome is seen only through Err.Number below.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("FLDA", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDB", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDC", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDD", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDE", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDF", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDG", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDH", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDI", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDJ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDK", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDL", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDM", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDN", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDP", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDQ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDR", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDS", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDT", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDU", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDV", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDW", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDX", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDY", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDZ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTA", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTB", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTC", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTD", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTE", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTF", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTG", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTH", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTI", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTJ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTK", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTL", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTM", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTN", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTP", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTQ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTR", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTS", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTT", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTU", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTV", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTW", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTX", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTY", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTZ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CSTMFCTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("FLDROW", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("TFRROW", ADOX.DataTypeEnum.adDouble, 5)
            ' Marks every appended column nullable; the end value is evaluated once at loop entry,
            ' so with 56 columns i runs 0 to 55.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' The two-argument Append creates an index named CSTMFCTY over the column of the same
            ' name.
            .Indexes.Append("CSTMFCTY", "CSTMFCTY")
        End With
        Cat.Tables.Append(tbl)
        ' Both branches drop tbl and close and release CatConn and Cat. FirstOPenFile runs only
        ' when Err.Number is not this particular code, which includes the case where no error
        ' occurred at all.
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
    ''' <summary>
    ''' Same pattern for OperDir's SIGN.MDB, table TABLE1: 13 nullable text columns of 8, 20 or 30
    ''' characters.
    ''' </summary>
    Sub AdoSignFile()
        Dim i As Double
        DbsName = OperDir & "SIGN.MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & _
                               "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ACtiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ChName", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("Chnamw2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("EngName", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EngName2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("JPGPIPK", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGODR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGENQ", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("JPGOTR6", ADOX.DataTypeEnum.adVarWChar, 30)
            ' Thirteen columns, so i runs 0 to 12.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Two separate single-column indexes, each named after its column, so either name
            ' field can be searched on its own.
            .Indexes.Append("EngName", "EngName")
            .Indexes.Append("ChName", "ChName")
        End With
        Cat.Tables.Append(tbl)
        ' As in XlsToAusCstmRcd, FirstOPenFile is skipped only for this error code; the cleanup is
        ' identical either way.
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
    ''' <summary>
    ''' Builds the per-PKNO file S&lt;PKNO&gt;.MDB under C:\TOPEXP\SHIPPING\PKMEA; for PKNO 123 the
    ''' path is C:\TOPEXP\SHIPPING\PKMEA\S123.MDB. Unlike the OperDir routines it never calls
    ''' FirstOPenFile.
    ''' </summary>
    Sub AdoPkMea()
        Dim i As Double
        ' MkDir creates only the last folder level, so C:\TOPEXP\SHIPPING must already exist; this
        ' runs before On Error Resume Next, so a failure here reaches the caller.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA", vbDirectory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\PKMEA")
        End If
        DbsName = "C:\TOPEXP\SHIPPING\PKMEA\S" & PKNO & ".MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' With OLDNEW equal to BGN an existing file is deleted and recreated empty, discarding
            ' its rows; any other value keeps the file and whatever table it already holds.
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.Catalog
                Cat.Create(strConn)
                CType(Cat.ActiveConnection, ADODB.Connection).Close()
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & _
                               "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ACtiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SUBPKG", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SUBMEA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SUBTGW", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SUBAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RESMEA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RESTGW", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RESAMT", ADOX.DataTypeEnum.adDouble, 11)
            ' Text, Double and Date columns alike are made nullable; 13 columns, so i runs 0 to
            ' 12.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Composite index on FCTY then PIODNB; the next index holds the same two columns in
            ' the opposite order, so either column can lead a lookup.
            indx0 = New ADOX.Index
            With indx0
                .Name = "FCTYPINO"
                .Columns.Append("FCTY")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINOFCTY"
                .Columns.Append("PIODNB")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx1)
            ' The DELDTE index keys on DELDTE and then PIODNB, so rows sharing a date are ordered
            ' by number.
            indx2 = New ADOX.Index
            With indx2
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx2)
        End With
        Cat.Tables.Append(tbl)
        ' Both branches only release the objects; no follow-up call is made here, whatever the
        ' error code.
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
    ''' Companion file PI&lt;PKNO&gt;.MDB in the same folder, for example PI123.MDB for PKNO 123,
    ''' with a five-column TABLE1. The folder check, BGN reset and cleanup follow AdoPkMea.
    ''' </summary>
    Sub PiInPkMea()
        Dim i As Double
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA", vbDirectory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\PKMEA")
        End If
        DbsName = "C:\TOPEXP\SHIPPING\PKMEA\PI" & PKNO & ".MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        Else
            ' BGN again forces a fresh, empty file; the S and PI files are each reset only when
            ' their own routine runs, so callers must invoke both to reset both.
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.Catalog
                Cat.Create(strConn)
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & _
                               "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ACtiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Five columns, so i runs 0 to 4.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Single-column index named PINO over PIODNB; Unique is left at its default, so
            ' repeated numbers are accepted.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINO"
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx0)
        End With
        Cat.Tables.Append(tbl)
        ' Cleanup is the same in both branches, and the caller gets no signal of whether the table
        ' was created.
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
