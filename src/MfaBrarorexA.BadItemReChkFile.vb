' Rebuilds the password-protected Jet database BADITEMCHECK.MDB under ProdDir from scratch: any
' old file is deleted, an empty database is created, and the single table TABLE1 is defined with
' its columns and five indexes, then appended in one step. Creation uses one ADOX catalog, and the
' table work uses a second catalog bound to a separate ADODB connection opened with the same
' password. The method works through variables shared at module level, such as DbsName, strConn,
' Cat, CatConn, tbl and indx0 to indx4, rather than locals, so after the call they hold the values
' it leaves. The connection and catalog are released before any append error is passed on.
Partial Module MfaBrarorexA

    Public Sub BadItemReChkFile()
        ' The path is joined by plain concatenation, so ProdDir must already end in a path
        ' separator for the file to land inside that folder.
        DbsName = ProdDir + "BADITEMCHECK.MDB"
        ' Dir$ returns the file name only when the file exists. Deleting it makes every run start
        ' from an empty database. No error handler is active yet, so a failed delete, such as on a
        ' locked file, reaches the caller.
        If Trim(Dir$(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If
        TblName = "TABLE1"

        ' After the delete this test is normally true. It guards Create, which cannot build over
        ' an existing file.
        If Trim(Dir$(DbsName, FileAttribute.Normal)) = "" Then
            ' The database password from PSWD is fixed at creation here, and the same value must
            ' be supplied whenever the file is opened.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName &
            ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' The creating catalog is dropped, and a fresh catalog on its own connection is used
            ' for the table work below.
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName & ";"
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        ' The same password is given in the connection string, with empty user and password
        ' arguments. The options value -1 is the unspecified option, so the open is synchronous.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" _
           & PSWD & ";", "", "", -1)
        ' Binding the catalog to the open connection is what lets Tables.Append below write the
        ' table into the file.
        Cat.ActiveConnection = CatConn


        ' From here on, any runtime error is ignored and execution moves to the next statement. A
        ' rejected column or index is skipped silently, and the table can still be appended
        ' without it. Only the append's own error is looked at; any but an existing table is raised
        ' to the caller once the objects are released.
        On Error Resume Next

        ' The table is assembled in memory and only reaches the file when it is appended to the
        ' catalog. Setting ParentCatalog first ties it to the catalog's provider while columns and
        ' indexes are defined.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            ' For adVarWChar columns the size is the maximum text length, so MRPNBR holds at most
            ' 14 characters and MATNBR at most 22.
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("INSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKPACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKBEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CLOSE01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CLOSE02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CLOSE03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CLOSE04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CLOSE05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 30)
            ' Twenty-four text columns, MATNME01 to MATNME24, each up to 30 characters.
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
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Four columns per slot, BQ, DT, RTNQ and BADQ, repeated for slots 01 to 05. Code that
            ' reads these columns by name relies on the exact two-digit suffixes.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adDouble, 10)

            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' An index lists names of columns already appended to the table, and the key order is
            ' the append order: here MATNBR, then MRPNBR, then ODRITEM. No Unique or PrimaryKey
            ' flag is set, so rows may share key values.
            indx0 = New ADOX.Index
            With indx0
                .Name = "MATODRITEM"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            ' Looks up by order and line: MRPNBR first, then ODRITEM.
            indx1 = New ADOX.Index
            With indx1
                .Name = "MRPODRITEM"
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "MRPCDTE"
                .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adVarWChar, 0)
                ' The column can only be looked up by name after it is appended. Descending
                ' MRPCLOSE puts the latest close dates first, while MRPNBR and ODRITEM stay in
                ' ascending order.
                .Columns.Item("MRPCLOSE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "PRD1DTE"
                .Columns.Append("CLOSE01", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                ' Same pattern for CLOSE01: latest dates first, then MRPNBR ascending.
                .Columns.Item("CLOSE01").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "SFCTY"
                .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

        End With
        ' Clearing first means the Err.Number read next reflects only the table append, not an
        ' error left over from a skipped column or index.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' The error is copied before cleanup because closing the connection under Resume Next
        ' could replace Err with a new error.
        Dim AppendErrNum As Integer = Err.Number
        Dim AppendErrDesc As String = Err.Description
        ' Both branches release the same objects in the same order: table reference, connection
        ' closed, then catalog.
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
        If AppendErrNum <> 0 And AppendErrNum <> -2147217857 Then
            ' Turning the handler off makes Err.Raise reach the caller instead of being swallowed.
            ' The original number and description are passed on.
            On Error GoTo 0
            Err.Raise(AppendErrNum, , AppendErrDesc)
        End If
    End Sub

End Module
