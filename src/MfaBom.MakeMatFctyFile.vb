' Creates or extends an Access database named after MFA in ProdDir so that it holds a table TABLE1
' with the layout defined below. A missing database file is created first. The file is then opened
' through a password-protected connection, the table is built in memory, and it is written with a
' single append. All handles live in module-level fields (Cat, CatConn, tbl, Mdb, TblName), so
' MFA, ProdDir and PSWD must be set before the call.
Imports ADOX

Partial Module MfaBom
    Sub MakeMatFctyFile()
        Mdb = Trim(MFA)
        TblName = "TABLE1"
        ' Dir returns an empty string when no matching file exists, so the database is created
        ' only on the first run, and later runs reuse the existing file and its data.
        If Trim(Dir(ProdDir + Mdb + ".MDB", vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ProdDir + Mdb + ".MDB;Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New Catalog
            Cat.Create(strConn)
            ' The connection opened by Catalog.Create is closed before the file is reopened below,
            ' so the routine does not hold two connections to the file at once.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
            & ProdDir + Mdb & ".MDB;"
        Cat = New Catalog
        CatConn = New ADODB.Connection
        ' This connection, not strConn, is the one the catalog works through, and it carries the
        ' same password the file was created with.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + ProdDir + Mdb + ".MDB;Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        ' From here on, no error stops the routine. Column, index and table appends that fail
        ' leave their error in Err, which is examined after the table append.
        On Error Resume Next
        ' Until Tables.Append runs, the table exists only as an in-memory definition, so none of
        ' these column or index calls touch the file.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("DESCODE", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("MATNME01", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME03", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME04", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME05", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME06", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME07", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME08", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME09", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME11", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME12", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME13", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME14", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME15", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME16", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME17", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME18", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME19", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME20", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME21", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME22", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME23", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME24", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME25", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("MLEN", DataTypeEnum.adCurrency, 10)
            .Columns.Append("MWID", DataTypeEnum.adCurrency, 10)
            .Columns.Append("MHIG", DataTypeEnum.adCurrency, 10)
            .Columns.Append("TLEN", DataTypeEnum.adCurrency, 10)
            .Columns.Append("TWID", DataTypeEnum.adCurrency, 10)
            .Columns.Append("THIG", DataTypeEnum.adCurrency, 10)
            .Columns.Append("MANW", DataTypeEnum.adCurrency, 10)
            .Columns.Append("MAGW", DataTypeEnum.adCurrency, 10)
            .Columns.Append("RELA", DataTypeEnum.adCurrency, 12)

            .Columns.Append("MACST", DataTypeEnum.adCurrency, 10)
            .Columns.Append("UNITQTY", DataTypeEnum.adCurrency, 10)
            .Columns.Append("LODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NOWCST", DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOWDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NWUNIT", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("CSTCM", DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOWCSTCM", DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOWCMDTE", DataTypeEnum.adDate, 10)

            .Columns.Append("CSTKG", DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOWCSTKG", DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOWKGDTE", DataTypeEnum.adDate, 10)

            .Columns.Append("CSTUNIT", DataTypeEnum.adCurrency, 10)

            .Columns.Append("NOWUNITDTE", DataTypeEnum.adDate, 10)

            .Columns.Append("DLRPU", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CURRENCY1", DataTypeEnum.adCurrency, 10)
            .Columns.Append("CURRENCY2", DataTypeEnum.adCurrency, 10)

            .Columns.Append("CACBASE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CACTYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PUNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MINQTY", DataTypeEnum.adCurrency, 10)

            .Columns.Append("CHKOK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", DataTypeEnum.adVarWChar, 1)
            Dim X As Integer
            ' 61 columns are appended above, so X runs from 0 to 60 and marks every column
            ' nullable, letting a row leave any field empty.
            For X = 0 To .Columns.Count - 1
                .Columns(X).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index is named after the column it covers, one on DESCODE and one on CHO1.
            .Indexes.Append("DESCODE", "DESCODE")
            .Indexes.Append("CHO1", "CHO1")

        End With

        ' This is the only step that writes the table to the database file, and any failure here
        ' is caught by the Resume Next handler.
        Cat.Tables.Append(tbl)
        ' This one error code is treated as non-fatal, so the handles are released and the routine
        ' returns without raising.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The exception is captured before the cleanup below, because clearing the handles
            ' must happen whether or not an error is rethrown. GetException returns Nothing when
            ' no error was recorded.
            Dim ErrEx As Exception = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If ErrEx IsNot Nothing Then
                ' The handler is switched off first so the rethrown exception reaches the caller
                ' instead of being resumed past.
                On Error GoTo 0
                Throw ErrEx
            End If
        End If
    End Sub

End Module
