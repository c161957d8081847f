' Ensures that a password-protected Jet database file under ProdDir exists and holds a table named
' WOODA000. The file is created empty when Dir cannot find it. The routine then opens the file
' through the shared CatConn connection, builds the table definition in memory with ADOX, and
' appends it to the catalog. Errors while columns and indexes are defined are suppressed by On
' Error Resume Next, so only the result of the append is checked. One specific error number from
' the append is discarded, and any other error is raised again after the shared objects are
' released.
Imports PELNEREX.ProSinMdl01
Partial Module MfaBom

    Sub SelreliaWoodModelA000()
        ' Dir returns an empty string when the file is missing, so the file is created only in
        ' that case; an existing file is left as it is.
        If Trim(Dir(ProdDir & "WOODA000.MDB")) = "" Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Data Source=" & ProdDir & "WOODA000.MDB;" & _
                    "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create both makes the file and leaves an open connection to it, which is
            ' closed right after so the file can be opened again below with a fresh connection.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Data Source=" & ProdDir & "WOODDES.MDB;"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' Uses the same path and password as the creation string, so the catalog binds to the file
        ' that was just ensured.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & _
                     "WOODA000.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, a failing column, attribute or index call does not stop the routine; it
        ' only leaves Err set, and Err is cleared just before the append.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            ' The parent catalog is set before columns are added so that provider properties such
            ' as Attributes can be set on the new columns.
            .ParentCatalog = Cat
            .Name = "WOODA000"
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MODELDEPT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Thirty material-name slots, MATNME01 through MATNME30, each up to 30 characters.
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME26", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME27", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME28", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME29", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME30", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MODCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWMODC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("MATCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWMATC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LABELFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWLABELFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MANGEAFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWMANGEAFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MANGEBFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWMANGEBFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ELECWATERFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWELECWATERFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HOUSERENTFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWHOUSERENTFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("RESTMATERIAL", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("WASTEMATERIAL", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)


            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PREOPENDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("OPENDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("PREDONEDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("DONEDTE", ADOX.DataTypeEnum.adDBDate, 10)

            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)


            ' Runs over all 65 columns appended above, indexes 0 to 64, and makes every one
            ' nullable, so a row can be stored with only some fields filled.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each call creates an index named after its single column with default settings,
            ' giving five lookup indexes on the code columns.
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("GMODELNBR", "GMODELNBR")
            .Indexes.Append("GMAKENBR", "GMAKENBR")
        End With
        ' Clears any error left by the suppressed setup calls, so the check that follows reflects
        ' only the append.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Both branches release the same objects; any other append error is raised after release.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Err is copied before cleanup because Close and the later statements run under Resume
            ' Next and could overwrite it.
            Dim appendErrNum As Integer = Err.Number
            Dim appendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If appendErrNum <> 0 Then
                ' Resume Next is switched off first so that the raised error reaches the caller
                ' instead of being skipped.
                On Error GoTo 0
                Err.Raise(appendErrNum, , appendErrDesc)
            End If
        End If
    End Sub

End Module
