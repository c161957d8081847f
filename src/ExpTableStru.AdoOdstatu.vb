' Makes sure the ODSTATU.MDB Jet database under OperDir holds an ODSTATU table with the expected
' columns and indexes. It creates the file, the table or the missing parts as needed. AdoOdstatu
' always builds a full table definition in memory first and tries to append it, and the result of
' that append decides the path. If the append fails with the checked error code, the table already
' exists and is upgraded in place: an old block of columns is dropped, later columns are added,
' and the index set is rebuilt when the index count or the MTN flag calls for it. Any other
' outcome, including a successful append of a new table, closes the catalog and calls
' FirstOPenFile. The catalog, connection, table, index and flag objects live in variables declared
' outside this sub, and they are released before it returns.
Imports System
Imports System.Resources
Imports ADODB
Imports ADOX
Imports JRO
Imports System.Windows.Forms
Imports System.io
Imports Microsoft.VisualBasic.FileIO
Imports System.Deployment.Application
Partial Module ExpTableStru
    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads OperDir, PSWD and MTN and overwrites the
    ''' shared DbsName, TblName, Cat, CatConn, tbl, indx0 to indx11 and FF1 variables. Callers that
    ''' use those afterward see this sub's values; for example, Cat and CatConn end as Nothing.
    ''' </summary>
    Public Sub AdoOdstatu()
        ' Loop counter for the column scans below; it is passed directly to Columns(X) as the
        ' position.
        Dim X As Double
        ' OperDir is joined to the file name with no separator, so it must already end with a path
        ' separator for the file to land inside that folder.
        DbsName = OperDir & "ODSTATU.MDB"
        TblName = "ODSTATU"
        ' Dir returns an empty string when nothing matches, so this block runs only when the
        ' database file is absent. An existing file is never recreated or overwritten here.
        If Trim(Dir(DbsName)) = "" Then
            ' The password in PSWD is set on the file when it is created, so the connection string
            ' used to reopen it below must carry the same value.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file. Closing it here
            ' leaves the file free to be reopened through the separate CatConn connection below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' From here on, a new file and an existing file follow the same steps: one explicitly
        ' opened Connection is attached to the catalog. Both exit branches at the end close it.
        Cat = New ADOX.Catalog
        CatConn = New Connection
        ' This open runs before On Error Resume Next, so a wrong password or an unreachable path
        ' raises an exception here instead of being skipped.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From this point every runtime error is skipped and only recorded in Err. A failed
        ' column, index or table operation does not stop the sub. The branch after
        ' Cat.Tables.Append depends on reading Err.Number, not on catching an exception.
        On Error Resume Next
        ' The full target schema is built even when the table already exists, because trying to
        ' append it is how the sub finds out which case it is in.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            ' TblName is set to "ODSTATU" above, while the upgrade branch names the table as a
            ' literal, so renaming the table means changing both places.
            .Name = TblName
            '新增欄位/20131101
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)          'Number Dbl 8
            ' For the adVarWChar columns, the third argument is the defined maximum length. For
            ' example, PINUMBER, CSTMODR, CSTM and COUNTRY each accept up to 14 characters.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14) 'Text
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14) 'Text
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)    'Text
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14) 'Text
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)       'Number Dbl 10
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)       'Number Dbl 10
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3) 'Text
            ' NODRDTE is the date key that ten of the twelve indexes below sort descending. Only
            ' PINUMBER and ITMREC leave it out, so renaming this column means changing all those
            ' index definitions.
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)          'Date USA 8
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)          'Date USA 8
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)  'Text
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)     'Text
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)   'Text
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)   'Text
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)  'Text
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)  'Text
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)     'Text
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)    'Text
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)   'Text
            ' ORCN is the second key of the PINUMBER index, so rows that share a PINUMBER are
            ' ordered by this number.
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)        'Number Int 2
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)        'Number Int 7
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)        'Number Int 7
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)       'Number Int 7
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)     'Text
            ' USD, like STKMK through OTRC and CFTCBM, is a one-character text column.
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)      'Text
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)       'Number Dbl 10
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)        'Number Dbl 10
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)       'Number Dbl 10
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)     'Number Dbl 10
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)    'Number Dbl 10
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)     'Text
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22) 'Text
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)       'Number Int 2
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)         'Number Dbl 10
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)        'Number Int 2
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)        'Number Int 2
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)          'Number Int 2
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)          'Number Int 2
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)     'Number Int 7
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)     'Number Int 7
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)     'Number Int 7
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)     'Number Int 7
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)       'Number Int 2
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)    'Text
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)     'Text
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)     'Text
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)      'Text
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)     'Text
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)     'Text
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)     'Text
            .Columns.Append("PFTAMT", ADOX.DataTypeEnum.adDouble, 10)     'Number Dbl 10
            .Columns.Append("DELRAT", ADOX.DataTypeEnum.adDouble, 5)      'Number Dbl 10
            .Columns.Append("LUPDTE", ADOX.DataTypeEnum.adDate, 10)          'Date USA 8
            ' CSTDLR, CFTCBM and PQRAT end the list, and they are also the three columns the
            ' upgrade branch adds to older tables. A column added to this list needs a matching
            ' step in that branch, or existing databases will lack it.
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)   'Text
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)   'Text
            .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)       'Number Int 2
            ' Marks each column nullable, so a row can be inserted without a value for every
            ' field. The loop bound is tbl.Columns.Count, so it also covers any column added to
            ' the list above.
            For X = 0 To tbl.Columns.Count - 1
                .Columns(X).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            '新增索引PINUMBER /20120320
            indx0 = New ADOX.Index
            ' Twelve indexes are defined: PINUMBER with ORCN; NBR, OURNBR, PINBR and FCTYNBR each
            ' paired with CSTM and again with COUNTRY; NBR and OURNBR with the date alone; and
            ' ITMREC alone. None sets Unique or PrimaryKey, so duplicate keys are allowed.
            indx0.Name = "PINUMBER"
            indx0.Columns.Append("PINUMBER")
            indx0.Columns.Append("ORCN")
            tbl.Indexes.Append(indx0)
            '新增索引NBR,CSTM /20120111
            indx1 = New ADOX.Index
            indx1.Name = "NBRCSTM"
            indx1.Columns.Append("NBR")
            indx1.Columns.Append("CSTM")
            indx1.Columns.Append("NODRDTE")
            ' Descending order on NODRDTE means that, among rows with the same NBR and CSTM, the
            ' latest order date comes first in index order.
            indx1.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx1)

            '新增索引OURNBR,CSTM /20120111
            indx2 = New ADOX.Index
            indx2.Name = "OURNBRCSTM"
            indx2.Columns.Append("OURNBR")
            indx2.Columns.Append("CSTM")
            indx2.Columns.Append("NODRDTE")
            indx2.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx2)

            '新增索引PINBR,CSTM /20120111
            indx3 = New ADOX.Index
            indx3.Name = "PINBRCSTM"
            indx3.Columns.Append("PINBR")
            indx3.Columns.Append("CSTM")
            indx3.Columns.Append("NODRDTE")
            indx3.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx3)

            '新增索引FCTYNBR,CSTM /20120111
            indx4 = New ADOX.Index
            indx4.Name = "FCTYNBRCSTM"
            indx4.Columns.Append("FCTYNBR")
            indx4.Columns.Append("CSTM")
            indx4.Columns.Append("NODRDTE")
            indx4.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx4)

            '新增索引NBR /20120111
            indx5 = New ADOX.Index
            ' NBRCNTY through FCTYNBRCNTY repeat the four CSTM indexes, with COUNTRY as the second
            ' key in place of CSTM.
            indx5.Name = "NBRCNTY"
            indx5.Columns.Append("NBR")
            indx5.Columns.Append("COUNTRY")
            indx5.Columns.Append("NODRDTE")
            indx5.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx5)

            '新增索引OURNBR /20120111
            indx6 = New ADOX.Index
            indx6.Name = "OURNBRCNTY"
            indx6.Columns.Append("OURNBR")
            indx6.Columns.Append("COUNTRY")
            indx6.Columns.Append("NODRDTE")
            indx6.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx6)

            '新增索引PINBR /20120111
            indx7 = New ADOX.Index
            indx7.Name = "PINBRCNTY"
            indx7.Columns.Append("PINBR")
            indx7.Columns.Append("COUNTRY")
            indx7.Columns.Append("NODRDTE")
            indx7.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx7)

            '新增索引FCTYNBR /20120111
            indx8 = New ADOX.Index
            indx8.Name = "FCTYNBRCNTY"
            indx8.Columns.Append("FCTYNBR")
            indx8.Columns.Append("COUNTRY")
            indx8.Columns.Append("NODRDTE")
            indx8.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx8)

            '新增ORTYPE,NBR,NODRDTE索引 /20120111
            indx9 = New ADOX.Index
            ' The key holds only NBR and NODRDTE; the table defines no ORTYPE column.
            indx9.Name = "NBRDATE"
            indx9.Columns.Append("NBR")
            indx9.Columns.Append("NODRDTE")
            indx9.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx9)

            '新增索引OURNBR,NODRDTE /20120111
            indx10 = New ADOX.Index
            indx10.Name = "OURNBRDATE"
            indx10.Columns.Append("OURNBR")
            indx10.Columns.Append("NODRDTE")
            indx10.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            tbl.Indexes.Append(indx10)
            '新增索引ITMREC /20131101
            indx11 = New ADOX.Index
            ' Single-column index on ITMREC, the first column in the list.
            indx11.Name = "ITMREC"
            indx11.Columns.Append("ITMREC")

            tbl.Indexes.Append(indx11)
        End With
        ' If ODSTATU does not exist yet, this creates it with all its columns and indexes in one
        ' step. If it does exist, the append fails, and On Error Resume Next carries execution on
        ' to the Err check with the existing table unchanged.
        Cat.Tables.Append(tbl)
        ' Only this exact error code is treated as the table already being present. Any other
        ' code, or no error at all, goes to the Else branch.
        If Err.Number = -2147217857 Then
            '先確認欄位是否存在 LP表才去砍除
            FF1 = ""
            ' Scans the existing columns by position and sets FF1 to "HAVE" when one is named
            ' BQ01.
            For X = 0 To Cat.Tables("ODSTATU").Columns.Count - 1
                If Cat.Tables("ODSTATU").Columns(X).Name = "BQ01" Then FF1 = "HAVE"
            Next
            ' BQ01 acts as the marker for the whole block. When it is present, all sixty columns
            ' BQ01 to BQ20, PK01 to PK20 and DT01 to DT20 are deleted. A table that has some of
            ' them but not BQ01 keeps them. A delete that fails, for example on a column that is
            ' already gone, is skipped.
            If FF1 = "HAVE" Then
                ' Each delete is addressed by name and removes the column along with its stored
                ' data, so the sixty columns' values are lost for good.
                Cat.Tables("ODSTATU").Columns.Delete("BQ01")
                Cat.Tables("ODSTATU").Columns.Delete("PK01")
                Cat.Tables("ODSTATU").Columns.Delete("DT01")
                Cat.Tables("ODSTATU").Columns.Delete("BQ02")
                Cat.Tables("ODSTATU").Columns.Delete("PK02")
                Cat.Tables("ODSTATU").Columns.Delete("DT02")
                Cat.Tables("ODSTATU").Columns.Delete("BQ03")
                Cat.Tables("ODSTATU").Columns.Delete("PK03")
                Cat.Tables("ODSTATU").Columns.Delete("DT03")
                Cat.Tables("ODSTATU").Columns.Delete("BQ04")
                Cat.Tables("ODSTATU").Columns.Delete("PK04")
                Cat.Tables("ODSTATU").Columns.Delete("DT04")
                Cat.Tables("ODSTATU").Columns.Delete("BQ05")
                Cat.Tables("ODSTATU").Columns.Delete("PK05")
                Cat.Tables("ODSTATU").Columns.Delete("DT05")
                Cat.Tables("ODSTATU").Columns.Delete("BQ06")
                Cat.Tables("ODSTATU").Columns.Delete("PK06")
                Cat.Tables("ODSTATU").Columns.Delete("DT06")
                Cat.Tables("ODSTATU").Columns.Delete("BQ07")
                Cat.Tables("ODSTATU").Columns.Delete("PK07")
                Cat.Tables("ODSTATU").Columns.Delete("DT07")
                Cat.Tables("ODSTATU").Columns.Delete("BQ08")
                Cat.Tables("ODSTATU").Columns.Delete("PK08")
                Cat.Tables("ODSTATU").Columns.Delete("DT08")
                Cat.Tables("ODSTATU").Columns.Delete("BQ09")
                Cat.Tables("ODSTATU").Columns.Delete("PK09")
                Cat.Tables("ODSTATU").Columns.Delete("DT09")
                Cat.Tables("ODSTATU").Columns.Delete("BQ10")
                Cat.Tables("ODSTATU").Columns.Delete("PK10")
                Cat.Tables("ODSTATU").Columns.Delete("DT10")
                Cat.Tables("ODSTATU").Columns.Delete("BQ11")
                Cat.Tables("ODSTATU").Columns.Delete("PK11")
                Cat.Tables("ODSTATU").Columns.Delete("DT11")
                Cat.Tables("ODSTATU").Columns.Delete("BQ12")
                Cat.Tables("ODSTATU").Columns.Delete("PK12")
                Cat.Tables("ODSTATU").Columns.Delete("DT12")
                Cat.Tables("ODSTATU").Columns.Delete("BQ13")
                Cat.Tables("ODSTATU").Columns.Delete("PK13")
                Cat.Tables("ODSTATU").Columns.Delete("DT13")
                Cat.Tables("ODSTATU").Columns.Delete("BQ14")
                Cat.Tables("ODSTATU").Columns.Delete("PK14")
                Cat.Tables("ODSTATU").Columns.Delete("DT14")
                Cat.Tables("ODSTATU").Columns.Delete("BQ15")
                Cat.Tables("ODSTATU").Columns.Delete("PK15")
                Cat.Tables("ODSTATU").Columns.Delete("DT15")
                Cat.Tables("ODSTATU").Columns.Delete("BQ16")
                Cat.Tables("ODSTATU").Columns.Delete("PK16")
                Cat.Tables("ODSTATU").Columns.Delete("DT16")
                Cat.Tables("ODSTATU").Columns.Delete("BQ17")
                Cat.Tables("ODSTATU").Columns.Delete("PK17")
                Cat.Tables("ODSTATU").Columns.Delete("DT17")
                Cat.Tables("ODSTATU").Columns.Delete("BQ18")
                Cat.Tables("ODSTATU").Columns.Delete("PK18")
                Cat.Tables("ODSTATU").Columns.Delete("DT18")
                Cat.Tables("ODSTATU").Columns.Delete("BQ19")
                Cat.Tables("ODSTATU").Columns.Delete("PK19")
                Cat.Tables("ODSTATU").Columns.Delete("DT19")
                Cat.Tables("ODSTATU").Columns.Delete("BQ20")
                Cat.Tables("ODSTATU").Columns.Delete("PK20")
                Cat.Tables("ODSTATU").Columns.Delete("DT20")
            End If
            '新增欄位/20131101
            FF1 = ""
            ' Same scan, now looking for CSTDLR. FF1 is reset just before it, so a leftover "HAVE"
            ' from the BQ01 check cannot block the additions.
            For X = 0 To Cat.Tables("ODSTATU").Columns.Count - 1
                If Cat.Tables("ODSTATU").Columns(X).Name = "CSTDLR" Then FF1 = "HAVE"
            Next
            ' Only CSTDLR is tested, so the three columns are added together. A table that already
            ' has CSTDLR is taken to have CFTCBM and PQRAT too, and never gets them here. Types
            ' and sizes match the creation list.
            If FF1 <> "HAVE" Then
                Cat.Tables("ODSTATU").Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3) 'Text
                ' Setting this Jet provider property to True lets the text column store an empty
                ' string, as a value distinct from Null.
                Cat.Tables("ODSTATU").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("ODSTATU").Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1) 'Text /20160529
                Cat.Tables("ODSTATU").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("ODSTATU").Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)       'Number Int 2  /20160922
                Cat.Tables("ODSTATU").Columns("PQRAT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            '新增索引PINUMBER /20120320
            FF1 = Cat.Tables("ODSTATU").Indexes.Count
            ' The existing index count picks the action. A table with the four older indexes
            ' PINUMBER, NBR, OURNBR and PINBR gives 4: those four are dropped and the twelve
            ' current ones are built, leaving 12. A count of 0 skips the deletes and builds the
            ' twelve directly. Any other count, such as 12, goes to the MTN branch.
            If FF1 = 0 Or FF1 = 4 Then
                If FF1 = 4 Then
                    ' The in-memory definition built above was never appended on this path.
                    ' Clearing tbl drops that reference before the live table is changed through
                    ' Cat.Tables("ODSTATU").
                    tbl = Nothing
                    Cat.Tables("ODSTATU").Indexes.Delete("PINUMBER")
                    Cat.Tables("ODSTATU").Indexes.Delete("NBR")
                    Cat.Tables("ODSTATU").Indexes.Delete("OURNBR")
                    Cat.Tables("ODSTATU").Indexes.Delete("PINBR")
                End If
                ' These twelve definitions repeat the creation block with the same names, keys and
                ' sort orders. The MTN rebuild below repeats them a third time. A change to one
                ' copy must be made in all three, so new and upgraded tables stay alike.
                indx0 = New ADOX.Index
                indx0.Name = "PINUMBER"
                indx0.Columns.Append("PINUMBER")
                indx0.Columns.Append("ORCN")
                Cat.Tables("ODSTATU").Indexes.Append(indx0)

                '新增索引NBR,CSTM /20120111
                indx1 = New ADOX.Index
                indx1.Name = "NBRCSTM"
                indx1.Columns.Append("NBR")
                indx1.Columns.Append("CSTM")
                indx1.Columns.Append("NODRDTE")
                indx1.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx1)

                '新增索引OURNBR,CSTM /20120111
                indx2 = New ADOX.Index
                indx2.Name = "OURNBRCSTM"
                indx2.Columns.Append("OURNBR")
                indx2.Columns.Append("CSTM")
                indx2.Columns.Append("NODRDTE")
                indx2.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx2)

                '新增索引PINBR,CSTM /20120111
                indx3 = New ADOX.Index
                indx3.Name = "PINBRCSTM"
                indx3.Columns.Append("PINBR")
                indx3.Columns.Append("CSTM")
                indx3.Columns.Append("NODRDTE")
                indx3.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx3)

                '新增索引FCTYNBR,CSTM /20120111
                indx4 = New ADOX.Index
                indx4.Name = "FCTYNBRCSTM"
                indx4.Columns.Append("FCTYNBR")
                indx4.Columns.Append("CSTM")
                indx4.Columns.Append("NODRDTE")
                indx4.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx4)

                '新增索引NBR /20120111
                indx5 = New ADOX.Index
                indx5.Name = "NBRCNTY"
                indx5.Columns.Append("NBR")
                indx5.Columns.Append("COUNTRY")
                indx5.Columns.Append("NODRDTE")
                indx5.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx5)

                '新增索引OURNBR /20120111
                indx6 = New ADOX.Index
                indx6.Name = "OURNBRCNTY"
                indx6.Columns.Append("OURNBR")
                indx6.Columns.Append("COUNTRY")
                indx6.Columns.Append("NODRDTE")
                indx6.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx6)

                '新增索引PINBR /20120111
                indx7 = New ADOX.Index
                indx7.Name = "PINBRCNTY"
                indx7.Columns.Append("PINBR")
                indx7.Columns.Append("COUNTRY")
                indx7.Columns.Append("NODRDTE")
                indx7.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx7)

                '新增索引FCTYNBR /20120111
                indx8 = New ADOX.Index
                indx8.Name = "FCTYNBRCNTY"
                indx8.Columns.Append("FCTYNBR")
                indx8.Columns.Append("COUNTRY")
                indx8.Columns.Append("NODRDTE")
                indx8.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx8)

                '新增ORTYPE,NBR,NODRDTE索引 /20120111
                indx9 = New ADOX.Index
                indx9.Name = "NBRDATE"
                indx9.Columns.Append("NBR")
                indx9.Columns.Append("NODRDTE")
                indx9.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx9)

                '新增索引OURNBR,NODRDTE /20120111
                indx10 = New ADOX.Index
                indx10.Name = "OURNBRDATE"
                indx10.Columns.Append("OURNBR")
                indx10.Columns.Append("NODRDTE")
                indx10.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                Cat.Tables("ODSTATU").Indexes.Append(indx10)
                '新增索引ITMREC /20131101
                indx11 = New ADOX.Index
                indx11.Name = "ITMREC"
                indx11.Columns.Append("ITMREC")
                Cat.Tables("ODSTATU").Indexes.Append(indx11)
                ' DD receives the resulting index count, which is 12 when every append succeeded.
                DD = Cat.Tables("ODSTATU").Indexes.Count
            Else
                ' With MTN set to "Y", a table whose index count is neither 0 nor 4 has all twelve
                ' current indexes dropped by name and recreated. This forces a full index rebuild.
                ' With any other MTN value, the indexes are left as they are.
                If MTN = "Y" Then
                    tbl = Nothing
                    ' A delete naming an index that does not exist is skipped by the error
                    ' handling, so a table with only part of the set still gets each of the twelve
                    ' appended again below.
                    Cat.Tables("ODSTATU").Indexes.Delete("PINUMBER")
                    Cat.Tables("ODSTATU").Indexes.Delete("NBRCSTM")
                    Cat.Tables("ODSTATU").Indexes.Delete("OURNBRCSTM")
                    Cat.Tables("ODSTATU").Indexes.Delete("PINBRCSTM")
                    Cat.Tables("ODSTATU").Indexes.Delete("FCTYNBRCSTM")
                    Cat.Tables("ODSTATU").Indexes.Delete("NBRCNTY")
                    Cat.Tables("ODSTATU").Indexes.Delete("OURNBRCNTY")
                    Cat.Tables("ODSTATU").Indexes.Delete("PINBRCNTY")
                    Cat.Tables("ODSTATU").Indexes.Delete("FCTYNBRCNTY")
                    Cat.Tables("ODSTATU").Indexes.Delete("NBRDATE")
                    Cat.Tables("ODSTATU").Indexes.Delete("OURNBRDATE")
                    Cat.Tables("ODSTATU").Indexes.Delete("ITMREC")
                    indx0 = New ADOX.Index
                    indx0.Name = "PINUMBER"
                    indx0.Columns.Append("PINUMBER")
                    indx0.Columns.Append("ORCN")
                    Cat.Tables("ODSTATU").Indexes.Append(indx0)

                    '新增索引NBR,CSTM /20120111
                    indx1 = New ADOX.Index
                    indx1.Name = "NBRCSTM"
                    indx1.Columns.Append("NBR")
                    indx1.Columns.Append("CSTM")
                    indx1.Columns.Append("NODRDTE")
                    indx1.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx1)

                    '新增索引OURNBR,CSTM /20120111
                    indx2 = New ADOX.Index
                    indx2.Name = "OURNBRCSTM"
                    indx2.Columns.Append("OURNBR")
                    indx2.Columns.Append("CSTM")
                    indx2.Columns.Append("NODRDTE")
                    indx2.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx2)

                    '新增索引PINBR,CSTM /20120111
                    indx3 = New ADOX.Index
                    indx3.Name = "PINBRCSTM"
                    indx3.Columns.Append("PINBR")
                    indx3.Columns.Append("CSTM")
                    indx3.Columns.Append("NODRDTE")
                    indx3.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx3)

                    '新增索引FCTYNBR,CSTM /20120111
                    indx4 = New ADOX.Index
                    indx4.Name = "FCTYNBRCSTM"
                    indx4.Columns.Append("FCTYNBR")
                    indx4.Columns.Append("CSTM")
                    indx4.Columns.Append("NODRDTE")
                    indx4.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx4)

                    '新增索引NBR /20120111
                    indx5 = New ADOX.Index
                    indx5.Name = "NBRCNTY"
                    indx5.Columns.Append("NBR")
                    indx5.Columns.Append("COUNTRY")
                    indx5.Columns.Append("NODRDTE")
                    indx5.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx5)

                    '新增索引OURNBR /20120111
                    indx6 = New ADOX.Index
                    indx6.Name = "OURNBRCNTY"
                    indx6.Columns.Append("OURNBR")
                    indx6.Columns.Append("COUNTRY")
                    indx6.Columns.Append("NODRDTE")
                    indx6.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx6)

                    '新增索引PINBR /20120111
                    indx7 = New ADOX.Index
                    indx7.Name = "PINBRCNTY"
                    indx7.Columns.Append("PINBR")
                    indx7.Columns.Append("COUNTRY")
                    indx7.Columns.Append("NODRDTE")
                    indx7.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx7)

                    '新增索引FCTYNBR /20120111
                    indx8 = New ADOX.Index
                    indx8.Name = "FCTYNBRCNTY"
                    indx8.Columns.Append("FCTYNBR")
                    indx8.Columns.Append("COUNTRY")
                    indx8.Columns.Append("NODRDTE")
                    indx8.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx8)

                    '新增ORTYPE,NBR,NODRDTE索引 /20120111
                    indx9 = New ADOX.Index
                    indx9.Name = "NBRDATE"
                    indx9.Columns.Append("NBR")
                    indx9.Columns.Append("NODRDTE")
                    indx9.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx9)

                    '新增索引OURNBR,NODRDTE /20120111
                    indx10 = New ADOX.Index
                    indx10.Name = "OURNBRDATE"
                    indx10.Columns.Append("OURNBR")
                    indx10.Columns.Append("NODRDTE")
                    indx10.Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                    Cat.Tables("ODSTATU").Indexes.Append(indx10)
                    '新增索引ITMREC /20131101
                    indx11 = New ADOX.Index
                    indx11.Name = "ITMREC"
                    indx11.Columns.Append("ITMREC")
                    Cat.Tables("ODSTATU").Indexes.Append(indx11)
                End If
            End If
            ' Exit from the upgrade path. It releases the table reference, closes the shared
            ' connection and drops the catalog, then returns without calling FirstOPenFile.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            ' Reached when the append succeeded, meaning a brand-new table was created, or when it
            ' failed with a different error code. In both cases the connection is closed and
            ' released before FirstOPenFile runs.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' FirstOPenFile is called only from this branch, never after an in-place upgrade of an
            ' existing table.
            FirstOPenFile()
        End If
    End Sub
End Module
