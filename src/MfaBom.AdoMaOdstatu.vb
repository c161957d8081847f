' Makes sure a password-protected Jet database file named MAODSTATU.MDB exists in LoperDir and
' that it holds a MAODSTATU table with 104 columns and 15 indexes, working through module-level
' objects (Cat, CatConn, tbl, indx0 to indx14) and shared settings (LoperDir, PSWD, MTN). The sub
' first creates an empty database file if none is found, then opens a connection, binds an ADOX
' catalog to it and builds the table definition in memory with its columns and indexes. Appending
' that table writes everything to the file in one step. When the append fails with the one error
' number tested and MTN is "Y", every index of the MAODSTATU table in the catalog is dropped and
' re-added instead. In every branch the connection is closed and the objects released before the
' sub returns, and a recorded error is re-raised on both paths that check for one.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Module MfaBom
    '----- 09-DEC-2014
    Sub AdoMaOdstatu()
        ' LoperDir is joined directly to the file name, so it must already end with a path
        ' separator for the file to land inside that folder.
        DbsName = LoperDir & "MAODSTATU.MDB"
        ' The table name is also written as the literal "MAODSTATU" in the index rebuild further
        ' down, so both must stay equal for the rebuild to find the table.
        TblName = "MAODSTATU"
        ' Dir returns an empty string when no file matches DbsName, so a new database is created
        ' only when the file is missing; an existing file is never overwritten here.
        If Trim(Dir(DbsName)) = "" Then
            ' The new file is given the shared PSWD value as its Jet database password, and the
            ' connection opened below must send the same value to get in.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes an empty database file. The catalog is released right after,
            ' and all schema work goes through a fresh catalog bound to its own connection below.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        '======================================================
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        '------
        Cat = New ADOX.Catalog
        ' A separate ADODB connection, opened with the password, is set as the catalog's active
        ' connection, so the Tables and Indexes collections used below act on the file itself.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        '------
        On Error Resume Next
        ' From here on, errors do not stop the sub, because On Error Resume Next is in effect: a
        ' failing statement is skipped, Err keeps the error, and the test after Cat.Tables.Append
        ' reads it.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The table is described in memory first and nothing reaches the file until
            ' Cat.Tables.Append. Numbers use adDouble, dates use adDate, and text uses adVarWChar,
            ' where the third argument is the maximum length in characters; for example PINUMBER
            ' holds up to 14.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            ' NODRDTE is the date column that every multi-column index below, other than PINUMBER,
            ' ends with in descending order.
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            ' DES1 to DES10 and DESP1 to DESP10 are twenty parallel text fields of up to 30
            ' characters each.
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
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Ten numbered groups, 01 to 10, follow. Each group is a BQ double, a PK text of up to
            ' 16 characters and a DT date, so adding an eleventh group means three more appends in
            ' the same pattern.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PFTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DELRAT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("LUPDTE", ADOX.DataTypeEnum.adDate, 10)
            '----
            For I As Integer = 0 To tbl.Columns.Count - 1
                ' Every column appended above is marked nullable, ITMREC included, so a row may
                ' leave any field empty. The loop runs over tbl.Columns.Count, so columns added to
                ' the list later are covered too.
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            '--------

            'This is the index for the tab PINUMBER
            indx0 = New ADOX.Index
            ' Only Name and the key columns are set on each index here, with nothing else
            ' configured. The index names must be distinct within the table and must match the
            ' names in the Delete list of the rebuild branch.
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            ' Indexes appended to tbl before the table joins the catalog are created together with
            ' it by the single Cat.Tables.Append call.
            tbl.Indexes.Append(indx0)  ' The Index is append to Table
            '----- 09-DEC-2014
            '---------------------

            'This is the index for the tab NBR
            indx1 = New ADOX.Index
            ' Indexes 1 to 5 pair one reference column (NBR, OURNBR, PINBR, OURNB2, FCTYNBR) with
            ' CSTM, and indexes 6 to 10 pair the same five with COUNTRY. Indexes 11 to 13 pair
            ' NBR, OURNBR and OURNB2 with the date alone.
            With indx1
                .Name = "NBRCSTM"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                ' SortOrder is set through the name of a column already appended to this index, so
                ' it has to come after that Append. With descending order, rows that share NBR and
                ' CSTM run from the latest NODRDTE to the earliest.
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx1)  ' The Index is append to Table
            '----- 09-DEC-2014


            'This is the index for the tab OURNBR
            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)  ' The Index is append to Table
            '----- 09-DEC-2014
            'This is the index for the tab PINBR
            indx3 = New ADOX.Index
            With indx3
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)  ' The Index is append to Table
            '----- 09-DEC-2014
            'This is the index for the tab OURNB2
            indx4 = New ADOX.Index
            With indx4
                .Name = "OURNB2CSTM"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4)  ' The Index is append to Table
            '----- 09-DEC-2014

            'This is the index for the tab FcTy
            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5)  ' The Index is append to Table
            '----- 09-DEC-2014

            'This is the index for the tab NBR
            indx6 = New ADOX.Index
            ' This index has the same shape as NBRCSTM but uses COUNTRY as its second key in place
            ' of CSTM.
            With indx6
                .Name = "NBRCNTY"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx6)  ' The Index is append to Table
            '----- 09-DEC-2014
            'This is the index for the tab OURNBR
            indx7 = New ADOX.Index
            With indx7
                .Name = "OURNBRCNTY"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx7)  ' The Index is append to Table
            '----- 09-DEC-2014
            'This is the index for the tab PINBR
            indx8 = New ADOX.Index
            With indx8
                .Name = "PINBRCNTY"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx8)  ' The Index is append to Table
            '----- 09-DEC-2014
            'This is the index for the tab OURNB2
            indx9 = New ADOX.Index
            With indx9
                .Name = "OURNB2CNTY"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx9)  ' The Index is append to Table
            '----- 09-DEC-2014

            'This is the index for the tab FcTy
            indx10 = New ADOX.Index
            With indx10
                .Name = "FCTYNBRCNTY"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx10)  ' The Index is append to Table
            '----- 09-DEC-2014

            'This is the index for the tab NBR
            indx11 = New ADOX.Index
            ' NBRDATE has no middle key, so every row with one NBR is ordered by NODRDTE alone,
            ' newest first.
            With indx11
                .Name = "NBRDATE"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx11)  ' The Index is append to Table
            '----- 09-DEC-2014
            '------

            'This is the index for the tab OURNBR
            indx12 = New ADOX.Index
            With indx12
                .Name = "OURNBRDATE"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx12)  ' The Index is append to Table
            '----- 09-DEC-2014
            ' This is the index for the tab OURNB2
            indx13 = New ADOX.Index
            With indx13
                .Name = "OURNB2DATE"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx13)  ' The Index is append to Table
            '----- 09-DEC-2014

            'This is the index for the tab ITMREC
            indx14 = New ADOX.Index
            ' ITMREC is indexed on its own, as a single-column index.
            With indx14
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)  ' The Index is append to Table
            '----- 09-DEC-2014
        End With
        ' This one call writes the table, its 104 columns and all 15 indexes into the database
        ' file. Whether it succeeded is read only from Err in the test that follows.
        Cat.Tables.Append(tbl)  ' The Table is create in the data base 
        '----- 09-DEC-2014*************
        If Err.Number = -2147217857 Then
            ' Only the single error number tested above leads into this branch. Inside it, MTN
            ' decides between rebuilding the indexes (when MTN is "Y") and simply closing up. Any
            ' other error, or none, goes to the final Else.
            If MTN = "Y" Then
                '----- 09-DEC-2014
                tbl = Nothing
                ' AA records the index count before the deletes, after them, and after the
                ' re-appends; in this sub it is only assigned, never read.
                AA = Cat.Tables("MAODSTATU").Indexes.Count
                ' Indexes are deleted by name. Under Resume Next a name that is not present only
                ' sets Err, and the following deletes still run.
                Cat.Tables("MAODSTATU").Indexes.Delete("PINUMBER")
                Cat.Tables("MAODSTATU").Indexes.Delete("NBRCSTM")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNBRCSTM")
                Cat.Tables("MAODSTATU").Indexes.Delete("PINBRCSTM")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNB2CSTM")
                Cat.Tables("MAODSTATU").Indexes.Delete("FCTYNBRCSTM")
                Cat.Tables("MAODSTATU").Indexes.Delete("NBRCNTY")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNBRCNTY")
                Cat.Tables("MAODSTATU").Indexes.Delete("PINBRCNTY")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNB2CNTY")
                Cat.Tables("MAODSTATU").Indexes.Delete("FCTYNBRCNTY")
                Cat.Tables("MAODSTATU").Indexes.Delete("NBRDATE")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNBRDATE")
                Cat.Tables("MAODSTATU").Indexes.Delete("OURNB2DATE")
                Cat.Tables("MAODSTATU").Indexes.Delete("ITMREC")
                AA = Cat.Tables("MAODSTATU").Indexes.Count
                ' Clearing Err here keeps failures from the deletes, such as an index that was not
                ' present, from being reported. Only errors from the re-appends below reach the
                ' check before the re-raise.
                Err.Clear()

                'This is the index for the tab PINUMBER
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)

                End With
                ' Appending to the catalog's existing table creates each index in the file right
                ' away, one call at a time. In the first path the indexes were written together
                ' with the table instead.
                Cat.Tables("MAODSTATU").Indexes.Append(indx0)  ' The Index is append to Table
                '----- 09-DEC-2014
                '---------------------

                'This is the index for the tab NBR
                indx1 = New ADOX.Index
                With indx1
                    .Name = "NBRCSTM"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx1)  ' The Index is append to Table
                '----- 09-DEC-2014


                'This is the index for the tab OURNBR
                indx2 = New ADOX.Index
                With indx2
                    .Name = "OURNBRCSTM"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx2)  ' The Index is append to Table
                '----- 09-DEC-2014
                'This is the index for the tab PINBR
                indx3 = New ADOX.Index
                With indx3
                    .Name = "PINBRCSTM"
                    .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx3)  ' The Index is append to Table
                '----- 09-DEC-2014
                'This is the index for the tab OURNB2
                indx4 = New ADOX.Index
                With indx4
                    .Name = "OURNB2CSTM"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx4)  ' The Index is append to Table
                '----- 09-DEC-2014

                'This is the index for the tab FcTy
                indx5 = New ADOX.Index
                With indx5
                    .Name = "FCTYNBRCSTM"
                    .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx5)  ' The Index is append to Table
                '----- 09-DEC-2014

                'This is the index for the tab NBR
                indx6 = New ADOX.Index
                With indx6
                    .Name = "NBRCNTY"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx6)  ' The Index is append to Table
                '----- 09-DEC-2014
                'This is the index for the tab OURNBR
                indx7 = New ADOX.Index
                With indx7
                    .Name = "OURNBRCNTY"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx7)  ' The Index is append to Table
                '----- 09-DEC-2014
                'This is the index for the tab PINBR
                indx8 = New ADOX.Index
                With indx8
                    .Name = "PINBRCNTY"
                    .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx8)  ' The Index is append to Table
                '----- 09-DEC-2014
                'This is the index for the tab OURNB2
                indx9 = New ADOX.Index
                With indx9
                    .Name = "OURNB2CNTY"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx9)  ' The Index is append to Table
                '----- 09-DEC-2014

                'This is the index for the tab FcTy
                indx10 = New ADOX.Index
                With indx10
                    .Name = "FCTYNBRCNTY"
                    .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx10)  ' The Index is append to Table
                '----- 09-DEC-2014

                'This is the index for the tab NBR
                indx11 = New ADOX.Index
                With indx11
                    .Name = "NBRDATE"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx11)  ' The Index is append to Table
                '----- 09-DEC-2014
                '------

                'This is the index for the tab OURNBR
                indx12 = New ADOX.Index
                With indx12
                    .Name = "OURNBRDATE"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx12)  ' The Index is append to Table
                '----- 09-DEC-2014
                ' This is the index for the tab OURNB2
                indx13 = New ADOX.Index
                With indx13
                    .Name = "OURNB2DATE"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx13)  ' The Index is append to Table
                '----- 09-DEC-2014

                'This is the index for the tab ITMREC
                indx14 = New ADOX.Index
                With indx14
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("MAODSTATU").Indexes.Append(indx14)  ' The Index is append to Table
                '----- 09-DEC-2014
                AA = Cat.Tables("MAODSTATU").Indexes.Count
                '-------

                '------
                Dim ErrNum As Integer = Err.Number
                Dim ErrSrc As String = Err.Source
                Dim ErrDsc As String = Err.Description
                tbl = Nothing
                '----- 10-DEC-2014
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                ' Turning off Resume Next is needed so that the Err.Raise on the next line
                ' actually passes to the caller instead of being skipped.
                On Error GoTo 0
                ' The saved number, source and description are raised again unchanged, so the
                ' caller sees the error from the index rebuild itself.
                If ErrNum <> 0 Then Err.Raise(ErrNum, ErrSrc, ErrDsc)
            Else
                '----- 10-DEC-2014
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            End If
        Else
            '----- 10-DEC-2014
            Dim ErrNum As Integer = Err.Number
            Dim ErrSrc As String = Err.Source
            Dim ErrDsc As String = Err.Description
            tbl = Nothing
            ' The table either was just created or failed with some other error, and in both cases
            ' nothing more is done. Any such error is raised to the caller once the file is closed.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            On Error GoTo 0
            ' When ErrNum is zero, as after a clean creation, nothing is raised and the sub simply
            ' returns.
            If ErrNum <> 0 Then Err.Raise(ErrNum, ErrSrc, ErrDsc)
        End If
    End Sub
    '----- 25-NOV-2014
End Module
