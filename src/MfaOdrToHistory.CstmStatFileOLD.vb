' Chooses one of three statistics folders under DistDir from TODES, creates that folder and its
' MCSTM subfolder if missing, and points DbsName at a per-year Jet database inside it, with the
' table name TABLE1. If the database file does not exist, it is created with password PSWD through
' an ADOX catalog and then reopened over an ADODB connection with the same password. TABLE1 is
' then defined with its columns and indexes and appended, with errors suppressed. The Sub takes no
' parameters, so its inputs (OdrYear, TODES, MCSTM, DistDir, PSWD) and its results (DbsName,
' TblName) pass through shared module fields, which callers must set first.
Partial Module MfaOdrToHistory
    Public Sub CstmStatFileOLD()
        ' OdrYear becomes the database file name, so a year value Y gives Y.MDB. An unset year
        ' becomes an empty string and yields a file named .MDB in the MCSTM folder.
        If (OdrYear = Nothing) Then
            OdrYear = ""
        End If

        ' The three TODES blocks differ only in the top folder name. Any other TODES value leaves
        ' DbsName and TblName as an earlier call set them.
        If TODES = "TOTAL" Then
            ' Dir with the Directory attribute returns the folder name when it exists and an empty
            ' string when it does not. MkDir creates one level at a time, so the parent must be
            ' made before the MCSTM subfolder. DistDir must end with a path separator, since names
            ' are appended to it directly.
            If Trim(Dir(DistDir & "STATLTOTAL", FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLTOTAL")
            End If
            If Trim(Dir(DistDir & "STATLTOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLTOTAL\" & MCSTM)
            End If
            ' For example, DistDir "X:\OUT\" and MCSTM "C01" give X:\OUT\STATLTOTAL\C01\Y.MDB.
            DbsName = DistDir & "STATLTOTAL\" & MCSTM & "\" & OdrYear & ".MDB"
            TblName = "TABLE1"
        End If

        ' Customer-buy statistics go under STATLCSTM, with the same per-MCSTM, per-year layout.
        If TODES = "CSBUY" Then
            If Trim(Dir(DistDir & "STATLCSTM", FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLCSTM")
            End If
            If Trim(Dir(DistDir & "STATLCSTM\" & MCSTM, FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLCSTM\" & MCSTM)
            End If
            DbsName = DistDir & "STATLCSTM\" & MCSTM & "\" & OdrYear & ".MDB"
            TblName = "TABLE1"
        End If

        ' Factory-buy statistics go under STATLFCTY, with the same layout.
        If TODES = "FABUY" Then
            If Trim(Dir(DistDir & "STATLFCTY", FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLFCTY")
            End If
            If Trim(Dir(DistDir & "STATLFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "STATLFCTY\" & MCSTM)
            End If
            DbsName = DistDir & "STATLFCTY\" & MCSTM & "\" & OdrYear & ".MDB"
            TblName = "TABLE1"
        End If

        ' The database is created only when the file is missing. The connection that
        ' Catalog.Create opens is closed at once, so the file is not left open before it is
        ' reopened below.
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
        ' This connection uses the same PSWD the file was created with. It opens before error
        ' suppression starts, so a failure to open here reaches the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on every error is ignored and execution continues, so a failed column, index
        ' or table append does not stop the method. Err.Number below holds the last error raised.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The type codes are ADO DataTypeEnum values: 5 is Double, 202 is variable-length
            ' Unicode text and 7 is Date. The third argument is the defined size, which is the
            ' maximum length for the 202 text columns.
            .Columns.Append("ITMREC", 5, 8)
            .Columns.Append("PINUMBER", 202, 14)
            .Columns.Append("CSTMODR", 202, 14)
            .Columns.Append("CSTM", 202, 14)
            .Columns.Append("COUNTRY", 202, 14)
            .Columns.Append("RATE", 5, 10)
            .Columns.Append("QRAT", 5, 10)
            .Columns.Append("QDLR", 202, 3)
            .Columns.Append("NODRDTE", 7, 10)
            .Columns.Append("NDELDTE", 7, 10)
            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("PINBR", 202, 22)
            .Columns.Append("BRAND", 202, 15)
            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("YEA", 202, 15)
            .Columns.Append("DES1", 202, 30)
            .Columns.Append("DES2", 202, 30)
            .Columns.Append("DES3", 202, 30)
            .Columns.Append("DES4", 202, 30)
            .Columns.Append("DES5", 202, 30)
            .Columns.Append("DES6", 202, 30)
            .Columns.Append("DES7", 202, 30)
            .Columns.Append("DES8", 202, 30)
            .Columns.Append("DES9", 202, 30)
            .Columns.Append("DES10", 202, 30)
            .Columns.Append("DESP1", 202, 30)
            .Columns.Append("DESP2", 202, 30)
            .Columns.Append("DESP3", 202, 30)
            .Columns.Append("DESP4", 202, 30)
            .Columns.Append("DESP5", 202, 30)
            .Columns.Append("DESP6", 202, 30)
            .Columns.Append("DESP7", 202, 30)
            .Columns.Append("DESP8", 202, 30)
            .Columns.Append("DESP9", 202, 30)
            .Columns.Append("DESP10", 202, 30)
            .Columns.Append("ORCN", 5, 5)
            .Columns.Append("QTY", 5, 7)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("USD", 202, 1)
            .Columns.Append("QUP", 5, 10)
            .Columns.Append("UP", 5, 10)
            .Columns.Append("CST", 5, 10)
            .Columns.Append("PICST", 5, 10)
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("FCTYNBR", 202, 22)
            .Columns.Append("DSCNT", 5, 5)
            .Columns.Append("MEA", 5, 8)
            .Columns.Append("QNTY", 5, 5)
            .Columns.Append("PACK", 5, 6)
            .Columns.Append("NW", 5, 6)
            .Columns.Append("GW", 5, 6)
            .Columns.Append("TQTY", 5, 11)
            .Columns.Append("TSHQTY", 5, 10)
            .Columns.Append("ITMCOST", 5, 11)
            .Columns.Append("TCOST", 5, 12)
            .Columns.Append("ITMBUYAMT", 5, 11)
            .Columns.Append("TBUYAMT", 5, 12)
            .Columns.Append("ITMPFTAMT", 5, 11)
            .Columns.Append("TPFTAMT", 5, 11)
            .Columns.Append("OTRA", 202, 1)
            .Columns.Append("OTRB", 202, 1)
            .Columns.Append("OTRC", 202, 1)
            ' The BQ numeric and PK text columns come in pairs, BQ01/PK01 through BQ20/PK20,
            ' twenty slots in all.
            .Columns.Append("BQ01", 5, 7)
            .Columns.Append("PK01", 202, 16)
            .Columns.Append("BQ02", 5, 7)
            .Columns.Append("PK02", 202, 16)
            .Columns.Append("BQ03", 5, 7)
            .Columns.Append("PK03", 202, 16)
            .Columns.Append("BQ04", 5, 7)
            .Columns.Append("PK04", 202, 16)
            .Columns.Append("BQ05", 5, 7)
            .Columns.Append("PK05", 202, 16)
            .Columns.Append("BQ06", 5, 7)
            .Columns.Append("PK06", 202, 16)
            .Columns.Append("BQ07", 5, 7)
            .Columns.Append("PK07", 202, 16)
            .Columns.Append("BQ08", 5, 7)
            .Columns.Append("PK08", 202, 16)
            .Columns.Append("BQ09", 5, 7)
            .Columns.Append("PK09", 202, 16)
            .Columns.Append("BQ10", 5, 7)
            .Columns.Append("PK10", 202, 16)
            .Columns.Append("BQ11", 5, 7)
            .Columns.Append("PK11", 202, 16)
            .Columns.Append("BQ12", 5, 7)
            .Columns.Append("PK12", 202, 16)
            .Columns.Append("BQ13", 5, 7)
            .Columns.Append("PK13", 202, 16)
            .Columns.Append("BQ14", 5, 7)
            .Columns.Append("PK14", 202, 16)
            .Columns.Append("BQ15", 5, 7)
            .Columns.Append("PK15", 202, 16)
            .Columns.Append("BQ16", 5, 7)
            .Columns.Append("PK16", 202, 16)
            .Columns.Append("BQ17", 5, 7)
            .Columns.Append("PK17", 202, 16)
            .Columns.Append("BQ18", 5, 7)
            .Columns.Append("PK18", 202, 16)
            .Columns.Append("BQ19", 5, 7)
            .Columns.Append("PK19", 202, 16)
            .Columns.Append("BQ20", 5, 7)
            .Columns.Append("PK20", 202, 16)

            ' This runs after all Append calls, so it covers every column, numeric and date ones
            ' included. A column appended after this loop would not be made nullable.
            For a0 As Integer = 0 To tbl.Columns.Count - 1
                .Columns(a0).Attributes = 2  '--- adcolumnnullable
            Next

            ' No index sets Unique or PrimaryKey, so with ADOX defaults duplicate values stay
            ' allowed in every indexed column set.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", 202)
            End With

            tbl.Indexes.Append(indx0)

            ' This is a composite index ordered by PINUMBER first, then ORCN.
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", 202)
                .Columns.Append("ORCN", 202)
            End With

            tbl.Indexes.Append(indx1)


            '--- create index of nbr,cstm,nodrdte for delivery and order number
            indx2 = New ADOX.Index
            With indx2
                .Name = "NBRCSTM"
                .Columns.Append("NBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                ' SortOrder 2 is descending in ADOX, so within each NBR and CSTM pair the latest
                ' NODRDTE comes first.
                .Columns.Item("NODRDTE").SortOrder = 2
            End With

            tbl.Indexes.Append(indx2)
            ' This has the same layout as NBRCSTM, keyed by OURNBR instead of NBR.
            indx3 = New ADOX.Index
            With indx3
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns.Item("NODRDTE").SortOrder = 2
            End With

            tbl.Indexes.Append(indx3)
            ' This has the same layout, keyed by PINBR.
            indx4 = New ADOX.Index
            With indx4
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns.Item("NODRDTE").SortOrder = 2
            End With

            tbl.Indexes.Append(indx4)
            ' This has the same layout, keyed by FCTYNBR.
            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns.Item("NODRDTE").SortOrder = 2
            End With

            tbl.Indexes.Append(indx5)

            ' Single-column descending indexes on TBUYAMT and TQTY list the largest totals first.
            indx6 = New ADOX.Index
            With indx6
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT", 202)
                .Columns.Item("TBUYAMT").SortOrder = 2
            End With

            tbl.Indexes.Append(indx6)


            indx7 = New ADOX.Index
            With indx7
                .Name = "TQTY"
                .Columns.Append("TQTY", 202)
                .Columns.Item("TQTY").SortOrder = 2
            End With

            tbl.Indexes.Append(indx7)
        End With

        ' The table, its columns and its indexes are written to the database only here. When
        ' TABLE1 already exists, ADOX rejects this Append, and the error is swallowed with the
        ' existing table left as it was.
        Cat.Tables.Append(tbl)

        ' Both branches release tbl, close CatConn and drop Cat in the same way, so the database
        ' file is released whatever error the append raised.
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
