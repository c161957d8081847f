' Creates password-protected Jet .MDB files through ADOX, each named after the current PINO, and
' defines a single TABLE1 inside it. Each routine first builds an empty database (deleting any
' file already at that path) and closes the connection Cat.Create left open. It then reopens the
' file through its own Connection and appends a table whose columns are all marked nullable. The
' routines share module-level state (DbsName, TblName, strConn, Cat, CatConn, tbl, indx0), so they
' must run one at a time, and each sets the objects back to Nothing before returning.
Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic
Partial Module ExpOdrToHistory

    ''' <summary>
    ''' Builds C:\TOPEXP\ENQFILE\&lt;PINO&gt;.MDB with a thirteen-column text table indexed on CODE,
    ''' then hands over to FirstOPenFile unless table creation raised the one error code checked
    ''' below.
    ''' </summary>
    Public Sub AdoPiQtEnqFile()
        Dim I As Integer
        ' Dir with the Directory attribute returns the folder name when it exists and an empty
        ' string when it does not. MkDir creates only the last level, so C:\TOPEXP must already
        ' exist.
        If Trim(Dir("C:\TOPEXP\ENQFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\ENQFILE")
        End If
        ' For example, PINO = "A123" gives C:\TOPEXP\ENQFILE\A123.MDB, with the password in PSWD.
        DbsName = "C:\TOPEXP\ENQFILE\" & PINO & ".MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                          & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Cat.Create leaves its own connection open on the new file; closing it here lets the
            ' separate CatConn below open the file cleanly.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' An existing file is deleted and recreated, so the table is always built in an empty
            ' database and any earlier rows are lost.
            Kill(DbsName)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                          & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New Catalog
        CatConn = New Connection
        ' The connection string must carry the same PSWD used at creation, or Jet refuses to open
        ' the file.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, failures do not raise. Err keeps the last error, so the check after
        ' Tables.Append sees whichever statement failed most recently, not only Append.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PRTMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            ' This runs after every Append so that Count covers all columns; each column becomes
            ' nullable, and rows may leave any field empty.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' The index is built on the CODE column without setting Unique or PrimaryKey, so by
            ' ADOX defaults duplicate codes are still accepted.
            indx0 = New Index
            With indx0
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar)
            End With
            .Indexes.Append(indx0)
        End With
        Cat.Tables.Append(tbl)
        ' The cleanup is the same in both branches. The only difference is that FirstOPenFile is
        ' skipped when Err.Number equals this specific code; zero or any other code leads to the
        ' call.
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
            ' Runs only after CatConn has been closed and released, so whatever FirstOPenFile
            ' opens does not share this connection.
            Call FirstOPenFile()
        End If
    End Sub

    Public Sub PiEnqFile()
    End Sub

    Public Sub QtEnqFile()
    End Sub

    ''' <summary>
    ''' Creates &lt;ExpCmbInvDir&gt;&lt;PINO&gt;.MDB with a wide line-item table of text, double and
    ''' date columns, and does nothing further after the table is appended.
    ''' </summary>
    Public Sub PkOdrInvFile()
        ' Both branches produce the same path, so CC does not change the result. ExpCmbInvDir must
        ' end with a path separator, and unlike AdoPiQtEnqFile this routine does not create the
        ' folder, so it must already exist.
        If (CC = "CMB") Then
            DbsName = ExpCmbInvDir & PINO & ".MDB"
        Else
            DbsName = ExpCmbInvDir & PINO & ".MDB"
        End If
        TblName = "TABLE1"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                          & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' As in AdoPiQtEnqFile, any existing database is removed first, so the table is always
            ' defined from scratch in a new file.
            Kill(DbsName)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                          & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
        End If
        Cat = New Catalog
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Errors are suppressed from here to the end; a column Append that fails leaves Err set
        ' and the remaining columns are still attempted.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The size argument is given for double columns as well as text columns; only the
            ' adVarWChar sizes limit the stored text length.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("BTL1", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("BTL2", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)

            .Columns.Append("CCDE", ADOX.DataTypeEnum.adVarWChar, 17)
            .Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPOTR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPUDR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Adds three columns per pass, giving BQ01, PK01, DT01 through BQ20, PK20, DT20;
            ' Format(I, "00") pads single digits, so I = 7 yields BQ07.
            For I As Integer = 1 To 20
                .Columns.Append("BQ" & Format(I, "00"), ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK" & Format(I, "00"), ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT" & Format(I, "00"), ADOX.DataTypeEnum.adDate, 10)
            Next

            .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("OTQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)


            ' Placed after the last Append so the loop reaches every column, including the sixty
            ' generated above and the ones after them.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        Cat.Tables.Append(tbl)
        ' Both branches release the table, connection and catalog the same way; the error code is
        ' only inspected, and no follow-up routine is called in either case.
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
