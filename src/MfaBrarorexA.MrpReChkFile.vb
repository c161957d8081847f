' Rebuilds a Jet database file, MRPCHECK.MDB, from scratch and defines one empty table in it,
' using ADOX for the schema and an ADODB connection to reach it. Control runs in a fixed order:
' delete any earlier file, create a new password-protected file, open a connection with that same
' password, bind the catalog to it, build the table with its columns and five indexes in memory,
' then append it to the file in one step. The method reads and overwrites module-level variables
' it shares with the rest of the module (DbsName, TblName, strConn, Cat, CatConn, tbl, indx0 to
' indx4, PSWD, ProdDir), so their values after a call reflect this file.
Partial Module MfaBrarorexA

    Public Sub MrpReChkFile()
        ' ProdDir is joined to the file name with no separator added, so it must already end with
        ' a path separator or the file lands beside the intended folder under a merged name.
        DbsName = ProdDir & "MRPCHECK.MDB"
        ' Dir returns an empty string when no file matches, so Kill runs only for an existing
        ' file. Deleting it means each call starts from an empty database and no earlier rows
        ' survive. No error handler is active yet, so if the file cannot be deleted (for example
        ' while it is open elsewhere) the method stops here with an exception.
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        TblName = "TABLE1"
        ' Because the file was just deleted, this branch normally runs on every call and the
        ' database is always freshly created.
        If Trim(Dir(DbsName)) = "" Then
            ' The password is set as the database is created, so every later open of this file
            ' must pass the same PSWD, as the connection string below does.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                        DbsName & _
                        ";" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create writes the new empty .mdb file to disk; the catalog is then dropped
            ' and a new one is bound to a separate connection below.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        ' An explicit ADODB connection is opened and handed to the catalog so the method can close
        ' it itself once the table exists.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" _
        & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        'Create Table
        Dim i%
        ' From here on a failing statement does not stop the method; execution moves to the next
        ' line and the error number stays in Err for the check after the table is appended.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' Linking the table to the open catalog ties it to the Jet provider before any columns
            ' are added; the table is still only in memory until it is appended to Cat.Tables.
            .ParentCatalog = Cat
            .Name = TblName
            ' Columns appear in the table in the order they are appended. For adVarWChar columns
            ' the size is the maximum character count, e.g. MRPNBR holds up to 14 characters and
            ' MATNBR up to 22.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14) 'ORDER NBR
            .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adInteger, 8) 'rev:sept25,2013
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("CHKBEODRQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("CHKPACQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adInteger, 11)
            ' MRPCLOSE and CLOSE01 to CLOSE05 are date columns; MRPCLOSE and CLOSE01 are also the
            ' leading keys of the descending indexes built below.
            .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)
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
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CODE1TO3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 30)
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
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MWID", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("GLEN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("GWID", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("GHIG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TWID", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("THIG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MANW", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("MACST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adInteger, 10)
            ' These single-character text columns hold one-letter codes, so any value longer than
            ' one character is rejected when a row is written.
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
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
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adInteger, 11)
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Five numbered groups (01 to 05) each pair a quantity, a date, a return quantity and
            ' a bad quantity; code that reads or writes them by number must stay within 01 to 05.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ01", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BADQ01", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ02", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BADQ02", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ03", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BADQ03", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ04", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BADQ04", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ05", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("BADQ05", ADOX.DataTypeEnum.adInteger, 10)
            ' PRDQ01 to PRDQ05 and CHKPRDQ01 to CHKPRDQ05 form matching pairs with the same
            ' numbering.
            .Columns.Append("PRDQ01", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRDQ02", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRDQ03", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRDQ04", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PRDQ05", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adInteger, 10)
            ' Every column is made nullable, so inserts may leave any column empty; assigning the
            ' attribute replaces the column's previous attributes rather than adding to them.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = _
                ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' None of the indexes sets Unique or PrimaryKey, so duplicate key combinations are
            ' allowed and the table has no primary key.
            indx0 = New ADOX.Index
            ' Key order is material number, then order number, then order item, so rows are
            ' grouped by material and a lookup needs at least the material number to use this
            ' index.
            With indx0
                .Name = "MATODRITEM"
                .Columns.Append("MATNBR")
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM") 'SEPT25,2013
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            ' This index serves lookups by order number alone or by order number plus item.
            With indx1
                .Name = "MRPODRITEM"
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM") 'SEPT25,2013
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                ' MRPCLOSE is the leading key and is sorted descending, so scanning this index
                ' returns the latest close dates first, with ties ordered by order number and
                ' item.
                .Name = "MRPCDTE"
                .Columns.Append("MRPCLOSE") 'order close date
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM") 'SEPT25,2013
                ' The sort order is set on the index column after it is appended, because the
                ' column must exist in the index's collection before it can be addressed by name.
                .Columns("MRPCLOSE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                ' Same pattern as the close-date index, keyed on CLOSE01 descending and then order
                ' number, but without the order item.
                .Name = "PRD1DTE"
                .Columns.Append("CLOSE01") 'forecast date
                .Columns.Append("MRPNBR")
                .Columns("CLOSE01").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4
                ' The index name matches its leading column; rows group by that code, then by
                ' order number and item.
                .Name = "SFCTY"
                .Columns.Append("SFCTY")
                .Columns.Append("MRPNBR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(indx4)
        End With
        ' The table, its columns and all five indexes are written to the database here in one
        ' step; any error from this append, or left by an earlier step, is what the check below
        ' sees.
        Cat.Tables.Append(tbl)
        ' The error number is compared with one specific value, but both branches release the
        ' table, close the connection and drop the catalog in the same way, so the method returns
        ' without raising an error either way.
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
