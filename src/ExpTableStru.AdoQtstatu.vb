' Creates or upgrades the password-protected Jet database QTSTATU.MDB in the OperDir folder, with
' its QTSTATU table of 74 columns and twelve indexes. AdoQtstatu first creates an empty database
' file if none exists. It then opens an ADOX catalog over an ADODB connection and tries to append
' a freshly built table definition. If the append fails with one specific error code, the table
' already in the file is altered in place: legacy columns are dropped, newer columns are added,
' and indexes are rebuilt. Every other outcome closes the catalog and calls FirstOPenFile. All
' state lives in shared variables such as Cat, CatConn, tbl, indx0 to indx11, FF1, DD, MTN and
' PSWD.
Imports PELNEREX.ProSinMdl01
Imports ADODB
Imports System.IO
Imports ADOX
Imports ADOX.DataTypeEnum
Imports ADOX.SortOrderEnum
Imports ADOX.ColumnAttributesEnum
Imports System.Deployment.Application
Imports System.Deployment.Internal.Isolation
Imports System.Deployment.Internal.Isolation.Manifest

Partial Module ExpTableStru
    ''' <summary>
    ''' Runs in four stages: ensure the file exists, reopen it through a catalog, attempt a table
    ''' append, then either upgrade the existing table or call FirstOPenFile. The outcome of the
    ''' append (Err.Number) is the only thing that chooses between those final paths.
    ''' </summary>
    Public Sub AdoQtstatu()
        Dim I As Double
        ' OperDir is joined directly to the file name, so it has to end with a path separator
        ' already. DbsName and TblName are shared variables, and this call overwrites whatever
        ' another procedure left in them.
        DbsName = OperDir & "QTSTATU.MDB"
        TblName = "QTSTATU"

        ' Dir returns an empty string when no file matches, so this block runs only on the first
        ' use of a given folder. An existing file is never recreated here, which leaves its data
        ' untouched.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            ' The password is set when the database is created, and the connection string at the
            ' reopen step must pass the same PSWD or the open will fail.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName _
                & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes the empty .mdb file and leaves a connection to it open on the
            ' catalog.
            Cat.Create(strConn)
            ' Closing the connection that Create opened and dropping the catalog releases the new
            ' file before it is opened again below with a fresh connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' A new catalog is bound to an explicitly opened ADODB connection, so CatConn can be
        ' closed by itself on each exit path at the end.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName _
                     & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the procedure, a failing statement does not raise an exception;
        ' execution continues at the next line. This matters for the deletes further down, because
        ' removing a column or index that is absent does not stop the run.
        On Error Resume Next
        ' The whole table definition is built in memory first. Nothing reaches the database file
        ' until Cat.Tables.Append runs after the indexes are attached.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' ITMREC is the first column and has its own single-column index, named ITMREC, at the
            ' end of the index list.
            .Columns.Append("ITMREC", adDouble, 8)
            .Columns.Append("PINUMBER", adVarWChar, 14) '--1
            .Columns.Append("CSTMODR", adVarWChar, 14) '--2
            .Columns.Append("CSTM", adVarWChar, 14)   '--2
            .Columns.Append("COUNTRY", adVarWChar, 14) '--3
            .Columns.Append("RATE", adDouble, 10)    '--4
            .Columns.Append("QRAT", adDouble, 10)  '--QT
            .Columns.Append("QDLR", adVarWChar, 3)   '--US/TW
            .Columns.Append("NODRDTE", adDate, 10)    '--5
            .Columns.Append("NDELDTE", adDate, 10)    '--6
            .Columns.Append("OURNBR", adVarWChar, 22) '--7
            .Columns.Append("NBR", adVarWChar, 22)    '--8
            .Columns.Append("PINBR", adVarWChar, 22)  '--9
            .Columns.Append("BRAND", adVarWChar, 15)  '--10
            .Columns.Append("MODELA", adVarWChar, 15) '--11
            .Columns.Append("MODELB", adVarWChar, 15) '--12
            .Columns.Append("YEA", adVarWChar, 15)    '--13
            .Columns.Append("DES1", adVarWChar, 30)   '--14PINAME
            .Columns.Append("DES2", adVarWChar, 30)   '--15
            .Columns.Append("DES3", adVarWChar, 30)   '--16
            .Columns.Append("DES4", adVarWChar, 30)   '--17
            .Columns.Append("DES5", adVarWChar, 30)   '--18
            .Columns.Append("DES6", adVarWChar, 30)   '--19
            .Columns.Append("DES7", adVarWChar, 30)   '--20
            .Columns.Append("DES8", adVarWChar, 30)   '--21
            .Columns.Append("DES9", adVarWChar, 30)   '--22
            .Columns.Append("DES10", adVarWChar, 30)  '--23
            .Columns.Append("DESP1", adVarWChar, 30)  '--24PINAME
            .Columns.Append("DESP2", adVarWChar, 30)  '--25
            .Columns.Append("DESP3", adVarWChar, 30)  '--26
            .Columns.Append("DESP4", adVarWChar, 30)  '--27
            .Columns.Append("DESP5", adVarWChar, 30)  '--28
            .Columns.Append("DESP6", adVarWChar, 30)  '--29
            .Columns.Append("DESP7", adVarWChar, 30)  '--30
            .Columns.Append("DESP8", adVarWChar, 30)  '--31
            .Columns.Append("DESP9", adVarWChar, 30)  '--32
            .Columns.Append("DESP10", adVarWChar, 30) '--33
            ' ORCN is the second key of the PINUMBER index, so rows are ordered by PINUMBER and
            ' then ORCN within it.
            .Columns.Append("ORCN", adDouble, 5)
            .Columns.Append("QTY", adDouble, 7)
            .Columns.Append("STK", adDouble, 7)
            .Columns.Append("PSTKQ", adDouble, 7)
            .Columns.Append("UNIT", adVarWChar, 5)
            .Columns.Append("USD", adVarWChar, 1)
            .Columns.Append("QUP", adDouble, 10)     '--35
            .Columns.Append("UP", adDouble, 10)      '--34
            .Columns.Append("CST", adDouble, 10)     '--36
            .Columns.Append("PICST", adDouble, 10)
            .Columns.Append("STKCST", adDouble, 10)
            .Columns.Append("FCTY", adVarWChar, 8)
            .Columns.Append("FCTYNBR", adVarWChar, 22)
            .Columns.Append("DSCNT", adDouble, 5)
            .Columns.Append("MEA", adDouble, 8)
            .Columns.Append("QNTY", adDouble, 5)
            .Columns.Append("PACK", adDouble, 6)
            .Columns.Append("NW", adDouble, 6)
            .Columns.Append("GW", adDouble, 6)
            .Columns.Append("TSHQTY", adDouble, 7)
            .Columns.Append("PSHQTY", adDouble, 7)
            .Columns.Append("TARQTY", adDouble, 7)
            .Columns.Append("PARQTY", adDouble, 7)
            .Columns.Append("BATCH", adDouble, 2)
            .Columns.Append("STKMK", adVarWChar, 1)
            .Columns.Append("TRMK", adVarWChar, 1)
            .Columns.Append("PKMK", adVarWChar, 1)
            .Columns.Append("CMB", adVarWChar, 1)
            .Columns.Append("OTRA", adVarWChar, 1)
            .Columns.Append("OTRB", adVarWChar, 1)
            .Columns.Append("OTRC", adVarWChar, 1)
            .Columns.Append("PFTAMT", adDouble, 10)
            .Columns.Append("DELRAT", adDouble, 5)
            .Columns.Append("LUPDTE", adDate, 10)
            ' CSTDLR, CFTCBM and PQRAT are the three columns that the upgrade branch adds to older
            ' tables. Their types and sizes there must stay the same as here, so that new and
            ' upgraded files end up with the same layout.
            .Columns.Append("CSTDLR", adVarWChar, 3)
            .Columns.Append("CFTCBM", adVarWChar, 1)
            .Columns.Append("PQRAT", adDouble, 7)
            ' Every column appended above is marked nullable. Rows can therefore be inserted with
            ' any field left empty. This has to run after the last Columns.Append so that no
            ' column is missed.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = adColNullable
            Next
            ' This is the first of twelve index definitions. The same twelve are built again in
            ' the upgrade branch for the DD = 0 or 4 case and for the MTN = "Y" rebuild, so any
            ' change to an index name or column list has to be repeated in all three places and in
            ' the delete list.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", adVarWChar)
                .Columns.Append("ORCN", adVarWChar)
            End With
            tbl.Indexes.Append(indx0)
            ' Indexes indx1 to indx8 follow one pattern: one of NBR, OURNBR, PINBR or FCTYNBR,
            ' then CSTM or COUNTRY, then NODRDTE. Four lead columns times two second columns gives
            ' the eight combinations.
            indx1 = New ADOX.Index
            With indx1
                .Name = "NBRCSTM"
                .Columns.Append("NBR", adVarWChar)
                .Columns.Append("CSTM", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                ' The sort order is set on the column after it is appended to the index. Within
                ' equal leading keys, the largest NODRDTE value comes first in index order.
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", adVarWChar)
                .Columns.Append("CSTM", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", adVarWChar)
                .Columns.Append("CSTM", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", adVarWChar)
                .Columns.Append("CSTM", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index
            With indx5
                .Name = "NBRCNTY"
                .Columns.Append("NBR", adVarWChar)
                .Columns.Append("COUNTRY", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New ADOX.Index
            With indx6
                .Name = "OURNBRCNTY"
                .Columns.Append("OURNBR", adVarWChar)
                .Columns.Append("COUNTRY", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx6)
            indx7 = New ADOX.Index
            With indx7
                .Name = "PINBRCNTY"
                .Columns.Append("PINBR", adVarWChar)
                .Columns.Append("COUNTRY", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx7)
            indx8 = New ADOX.Index
            With indx8
                .Name = "FCTYNBRCNTY"
                .Columns.Append("FCTYNBR", adVarWChar)
                .Columns.Append("COUNTRY", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx8)
            ' NBRDATE and OURNBRDATE drop the customer or country key, so they order rows by the
            ' number column alone and then by NODRDTE descending.
            indx9 = New ADOX.Index
            With indx9
                .Name = "NBRDATE"
                .Columns.Append("NBR", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx9)
            indx10 = New ADOX.Index
            With indx10
                .Name = "OURNBRDATE"
                .Columns.Append("OURNBR", adVarWChar)
                .Columns.Append("NODRDTE", adVarWChar)
                .Columns("NODRDTE").SortOrder = adSortDescending
            End With
            tbl.Indexes.Append(indx10)
            indx11 = New ADOX.Index
            With indx11
                .Name = "ITMREC"
                .Columns.Append("ITMREC", adVarWChar)
            End With
            tbl.Indexes.Append(indx11)
        End With
        ' This is the only statement that writes the new definition to the file. Its success or
        ' failure decides which of the two branches below runs.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads to the upgrade branch, which then works on the table
        ' already stored under the name QTSTATU. A successful append, or a failure with any other
        ' code, goes to the Else branch instead.
        If Err.Number = -2147217857 Then
            ' The in-memory definition could not be appended, so it is released. All later changes
            ' go through Cat.Tables("QTSTATU") directly.
            tbl = Nothing

            ' FF1 serves as a found flag. It is reset to empty, and the scan over the existing
            ' columns sets it to "HAVE" only when a column named BQ01 is present.
            FF1 = ""
            For I = 0 To Cat.Tables("QTSTATU").Columns.Count - 1
                If Cat.Tables("QTSTATU").Columns(I).Name = "BQ01" Then FF1 = "HAVE"
            Next
            ' The presence of BQ01 alone triggers removal of all sixty BQnn, PKnn and DTnn
            ' columns, for nn from 01 to 20. If some of them are already gone, those deletes fail
            ' silently under On Error Resume Next and the rest still run.
            If FF1 = "HAVE" Then
                Cat.Tables("QTSTATU").Columns.Delete("BQ01")
                Cat.Tables("QTSTATU").Columns.Delete("PK01")
                Cat.Tables("QTSTATU").Columns.Delete("DT01")
                Cat.Tables("QTSTATU").Columns.Delete("BQ02")
                Cat.Tables("QTSTATU").Columns.Delete("PK02")
                Cat.Tables("QTSTATU").Columns.Delete("DT02")
                Cat.Tables("QTSTATU").Columns.Delete("BQ03")
                Cat.Tables("QTSTATU").Columns.Delete("PK03")
                Cat.Tables("QTSTATU").Columns.Delete("DT03")
                Cat.Tables("QTSTATU").Columns.Delete("BQ04")
                Cat.Tables("QTSTATU").Columns.Delete("PK04")
                Cat.Tables("QTSTATU").Columns.Delete("DT04")
                Cat.Tables("QTSTATU").Columns.Delete("BQ05")
                Cat.Tables("QTSTATU").Columns.Delete("PK05")
                Cat.Tables("QTSTATU").Columns.Delete("DT05")
                Cat.Tables("QTSTATU").Columns.Delete("BQ06")
                Cat.Tables("QTSTATU").Columns.Delete("PK06")
                Cat.Tables("QTSTATU").Columns.Delete("DT06")
                Cat.Tables("QTSTATU").Columns.Delete("BQ07")
                Cat.Tables("QTSTATU").Columns.Delete("PK07")
                Cat.Tables("QTSTATU").Columns.Delete("DT07")
                Cat.Tables("QTSTATU").Columns.Delete("BQ08")
                Cat.Tables("QTSTATU").Columns.Delete("PK08")
                Cat.Tables("QTSTATU").Columns.Delete("DT08")
                Cat.Tables("QTSTATU").Columns.Delete("BQ09")
                Cat.Tables("QTSTATU").Columns.Delete("PK09")
                Cat.Tables("QTSTATU").Columns.Delete("DT09")
                Cat.Tables("QTSTATU").Columns.Delete("BQ10")
                Cat.Tables("QTSTATU").Columns.Delete("PK10")
                Cat.Tables("QTSTATU").Columns.Delete("DT10")
                Cat.Tables("QTSTATU").Columns.Delete("BQ11")
                Cat.Tables("QTSTATU").Columns.Delete("PK11")
                Cat.Tables("QTSTATU").Columns.Delete("DT11")
                Cat.Tables("QTSTATU").Columns.Delete("BQ12")
                Cat.Tables("QTSTATU").Columns.Delete("PK12")
                Cat.Tables("QTSTATU").Columns.Delete("DT12")
                Cat.Tables("QTSTATU").Columns.Delete("BQ13")
                Cat.Tables("QTSTATU").Columns.Delete("PK13")
                Cat.Tables("QTSTATU").Columns.Delete("DT13")
                Cat.Tables("QTSTATU").Columns.Delete("BQ14")
                Cat.Tables("QTSTATU").Columns.Delete("PK14")
                Cat.Tables("QTSTATU").Columns.Delete("DT14")
                Cat.Tables("QTSTATU").Columns.Delete("BQ15")
                Cat.Tables("QTSTATU").Columns.Delete("PK15")
                Cat.Tables("QTSTATU").Columns.Delete("DT15")
                Cat.Tables("QTSTATU").Columns.Delete("BQ16")
                Cat.Tables("QTSTATU").Columns.Delete("PK16")
                Cat.Tables("QTSTATU").Columns.Delete("DT16")
                Cat.Tables("QTSTATU").Columns.Delete("BQ17")
                Cat.Tables("QTSTATU").Columns.Delete("PK17")
                Cat.Tables("QTSTATU").Columns.Delete("DT17")
                Cat.Tables("QTSTATU").Columns.Delete("BQ18")
                Cat.Tables("QTSTATU").Columns.Delete("PK18")
                Cat.Tables("QTSTATU").Columns.Delete("DT18")
                Cat.Tables("QTSTATU").Columns.Delete("BQ19")
                Cat.Tables("QTSTATU").Columns.Delete("PK19")
                Cat.Tables("QTSTATU").Columns.Delete("DT19")
                Cat.Tables("QTSTATU").Columns.Delete("BQ20")
                Cat.Tables("QTSTATU").Columns.Delete("PK20")
                Cat.Tables("QTSTATU").Columns.Delete("DT20")
            End If

            ' The same flag pattern is reused. If CSTDLR is missing, the table is taken to lack
            ' all three newer columns, and CFTCBM and PQRAT are added along with it without being
            ' checked one by one.
            FF1 = ""
            For I = 0 To Cat.Tables("QTSTATU").Columns.Count - 1
                If Cat.Tables("QTSTATU").Columns(I).Name = "CSTDLR" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("QTSTATU").Columns.Append("CSTDLR", adVarWChar, 3)
                ' -1 is Visual Basic's True, so this turns on Jet's allow-zero-length property for
                ' the column just appended. The property is set after the Append because it is
                ' reached through the column as stored in the table.
                Cat.Tables("QTSTATU").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("QTSTATU").Columns.Append("CFTCBM", adVarWChar, 1)
                Cat.Tables("QTSTATU").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("QTSTATU").Columns.Append("PQRAT", adDouble, 7)
                Cat.Tables("QTSTATU").Columns("PQRAT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If


            ' The existing index count picks the index action. With 0 indexes, the twelve are
            ' created. With 4, the four older indexes PINUMBER, NBR, OURNBR and PINBR are dropped
            ' and the twelve are created. With any other count, for example 12, the indexes are
            ' rebuilt only when MTN is "Y" and otherwise left as they are.
            DD = Cat.Tables("QTSTATU").Indexes.Count
            If DD = 0 Or DD = 4 Then
                ' The four-index layout is replaced outright. PINUMBER is deleted too, even though
                ' the new set reuses that name, so that it can be recreated with ORCN as its
                ' second column.
                If DD = 4 Then
                    Cat.Tables("QTSTATU").Indexes.Delete("PINUMBER")
                    Cat.Tables("QTSTATU").Indexes.Delete("NBR")
                    Cat.Tables("QTSTATU").Indexes.Delete("OURNBR")
                    Cat.Tables("QTSTATU").Indexes.Delete("PINBR")
                End If
                ' These twelve definitions repeat the ones attached to the new table above. They
                ' are appended one at a time to the stored table, so each index is built as soon
                ' as it is appended.
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER", adVarWChar)
                    .Columns.Append("ORCN", adVarWChar)
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx0)
                indx1 = New ADOX.Index
                With indx1
                    .Name = "NBRCSTM"
                    .Columns.Append("NBR", adVarWChar)
                    .Columns.Append("CSTM", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx1)
                indx2 = New ADOX.Index
                With indx2
                    .Name = "OURNBRCSTM"
                    .Columns.Append("OURNBR", adVarWChar)
                    .Columns.Append("CSTM", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx2)
                indx3 = New ADOX.Index
                With indx3
                    .Name = "PINBRCSTM"
                    .Columns.Append("PINBR", adVarWChar)
                    .Columns.Append("CSTM", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx3)
                indx4 = New ADOX.Index
                With indx4
                    .Name = "FCTYNBRCSTM"
                    .Columns.Append("FCTYNBR", adVarWChar)
                    .Columns.Append("CSTM", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx4)
                indx5 = New ADOX.Index
                With indx5
                    .Name = "NBRCNTY"
                    .Columns.Append("NBR", adVarWChar)
                    .Columns.Append("COUNTRY", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx5)
                indx6 = New ADOX.Index
                With indx6
                    .Name = "OURNBRCNTY"
                    .Columns.Append("OURNBR", adVarWChar)
                    .Columns.Append("COUNTRY", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx6)
                indx7 = New ADOX.Index
                With indx7
                    .Name = "PINBRCNTY"
                    .Columns.Append("PINBR", adVarWChar)
                    .Columns.Append("COUNTRY", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx7)
                indx8 = New ADOX.Index
                With indx8
                    .Name = "FCTYNBRCNTY"
                    .Columns.Append("FCTYNBR", adVarWChar)
                    .Columns.Append("COUNTRY", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx8)
                indx9 = New ADOX.Index
                With indx9
                    .Name = "NBRDATE"
                    .Columns.Append("NBR", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx9)
                indx10 = New ADOX.Index
                With indx10
                    .Name = "OURNBRDATE"
                    .Columns.Append("OURNBR", adVarWChar)
                    .Columns.Append("NODRDTE", adVarWChar)
                    .Columns("NODRDTE").SortOrder = adSortDescending
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx10)
                indx11 = New ADOX.Index
                With indx11
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", adVarWChar)
                End With
                Cat.Tables("QTSTATU").Indexes.Append(indx11)
            Else
                ' MTN equal to "Y" forces all twelve current indexes to be dropped and recreated,
                ' even when the count looks correct. With any other value, an index count other
                ' than 0 or 4 leaves the indexes unchanged.
                If MTN = "Y" Then
                    tbl = Nothing
                    ' Each current index is deleted by name before the new ones are appended, so
                    ' no name is taken when the appends below run. Names that do not exist fail
                    ' silently, and the rebuild continues.
                    Cat.Tables("QTSTATU").Indexes.Delete("PINUMBER")
                    Cat.Tables("QTSTATU").Indexes.Delete("NBRCSTM")
                    Cat.Tables("QTSTATU").Indexes.Delete("OURNBRCSTM")
                    Cat.Tables("QTSTATU").Indexes.Delete("PINBRCSTM")
                    Cat.Tables("QTSTATU").Indexes.Delete("FCTYNBRCSTM")
                    Cat.Tables("QTSTATU").Indexes.Delete("NBRCNTY")
                    Cat.Tables("QTSTATU").Indexes.Delete("OURNBRCNTY")
                    Cat.Tables("QTSTATU").Indexes.Delete("PINBRCNTY")
                    Cat.Tables("QTSTATU").Indexes.Delete("FCTYNBRCNTY")
                    Cat.Tables("QTSTATU").Indexes.Delete("NBRDATE")
                    Cat.Tables("QTSTATU").Indexes.Delete("OURNBRDATE")
                    Cat.Tables("QTSTATU").Indexes.Delete("ITMREC")
                    indx0 = New ADOX.Index
                    With indx0
                        .Name = "PINUMBER"
                        .Columns.Append("PINUMBER", adVarWChar)
                        .Columns.Append("ORCN", adVarWChar)
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx0)
                    indx1 = New ADOX.Index
                    With indx1
                        .Name = "NBRCSTM"
                        .Columns.Append("NBR", adVarWChar)
                        .Columns.Append("CSTM", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx1)
                    indx2 = New ADOX.Index
                    With indx2
                        .Name = "OURNBRCSTM"
                        .Columns.Append("OURNBR", adVarWChar)
                        .Columns.Append("CSTM", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx2)
                    indx3 = New ADOX.Index
                    With indx3
                        .Name = "PINBRCSTM"
                        .Columns.Append("PINBR", adVarWChar)
                        .Columns.Append("CSTM", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx3)
                    indx4 = New ADOX.Index
                    With indx4
                        .Name = "FCTYNBRCSTM"
                        .Columns.Append("FCTYNBR", adVarWChar)
                        .Columns.Append("CSTM", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx4)
                    indx5 = New ADOX.Index
                    With indx5
                        .Name = "NBRCNTY"
                        .Columns.Append("NBR", adVarWChar)
                        .Columns.Append("COUNTRY", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx5)
                    indx6 = New ADOX.Index
                    With indx6
                        .Name = "OURNBRCNTY"
                        .Columns.Append("OURNBR", adVarWChar)
                        .Columns.Append("COUNTRY", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx6)
                    indx7 = New ADOX.Index
                    With indx7
                        .Name = "PINBRCNTY"
                        .Columns.Append("PINBR", adVarWChar)
                        .Columns.Append("COUNTRY", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx7)
                    indx8 = New ADOX.Index
                    With indx8
                        .Name = "FCTYNBRCNTY"
                        .Columns.Append("FCTYNBR", adVarWChar)
                        .Columns.Append("COUNTRY", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx8)
                    indx9 = New ADOX.Index
                    With indx9
                        .Name = "NBRDATE"
                        .Columns.Append("NBR", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx9)
                    indx10 = New ADOX.Index
                    With indx10
                        .Name = "OURNBRDATE"
                        .Columns.Append("OURNBR", adVarWChar)
                        .Columns.Append("NODRDTE", adVarWChar)
                        .Columns("NODRDTE").SortOrder = adSortDescending
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx10)
                    indx11 = New ADOX.Index
                    With indx11
                        .Name = "ITMREC"
                        .Columns.Append("ITMREC", adVarWChar)
                    End With
                    Cat.Tables("QTSTATU").Indexes.Append(indx11)
                End If
            End If
            ' The table reference, connection and catalog are released in this order on the
            ' upgrade path. The connection is closed before the catalog that uses it is dropped.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' FirstOPenFile is called only on this path. The upgrade branch returns without
            ' calling it.
            FirstOPenFile()
        End If
    End Sub
End Module
