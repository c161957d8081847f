' Creates the MAQTSTATU table in a password-protected Jet database under LoperDir, or rebuilds its
' indexes, using ADOX over an ADODB connection. AdoMaQtstatu first creates the .mdb file when Dir
' finds none, then opens it with PSWD and tries to append a freshly defined table holding every
' column and fifteen indexes. If that append fails with the one error code it treats specially and
' ExpTableStru.MTN is "Y", the existing table keeps its columns and data while all fifteen indexes
' are dropped and rebuilt from identical definitions. Cat, CatConn and tbl are shared module
' variables, and each of the three closing branches closes and releases them before re-raising any
' leftover error to the caller.
Imports ADOX
Imports System.Data.OleDb
Partial Module MfaBom
    ''' <summary>
    ''' Expects the caller to have set LoperDir, PSWD and ExpTableStru.MTN. Leaves DbsName, TblName
    ''' and the fifteen index objects in ExpTableStru behind for other code to read.
    ''' </summary>
    Public Sub AdoMaQtstatu()
        ' The file name is joined to LoperDir with no separator added, so LoperDir must already
        ' end with one for the database to land inside that folder.
        ExpTableStru.DbsName = LoperDir & "MAQTSTATU.MDB"
        ExpTableStru.TblName = "MAQTSTATU"
        ' Dir finds no matching file only when the database does not exist yet, so an existing
        ' file is never re-created or overwritten.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password goes into the connection string at creation time, so the new file is
            ' protected with PSWD from the start.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & (ExpTableStru.DbsName) & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Create writes an empty database file with no tables; the table itself is added
            ' further down, on the same path an existing file takes.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & (ExpTableStru.DbsName) & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' Opening uses the same PSWD given at creation; a wrong or changed password makes this
        ' call fail.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & (ExpTableStru.DbsName) & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' The catalog reads and changes the schema through this open connection, which is why
        ' CatConn has to be closed separately at the end.
        Cat.ActiveConnection = CatConn
        ' Error trapping is relaxed only from here on, so a failure to open the database still
        ' raises straight to the caller, before any cleanup code runs. After this point a failing
        ' statement is skipped, and Err keeps the most recent failure until it is cleared.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' Ties the new table to the open catalog before its columns and indexes are defined.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 8)
            ' For adVarWChar the size is the maximum number of characters, so PINUMBER accepts at
            ' most 14.
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("COUNTRY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", DataTypeEnum.adVarWChar, 3)
            ' Date columns use adDate; NODRDTE is the sort key that most of the indexes below
            ' order in descending direction.
            .Columns.Append("NODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ORCN", DataTypeEnum.adDouble, 5)
            .Columns.Append("QTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UP", DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 5)
            .Columns.Append("MEA", DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", DataTypeEnum.adDouble, 6)
            .Columns.Append("TSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 2)
            .Columns.Append("STKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", DataTypeEnum.adVarWChar, 1)
            ' Ten triples of BQ, PK and DT follow, numbered 01 to 10, each made of a double, a
            ' 16-character text and a date. A new triple needs all three appends, in the same
            ' pattern.
            .Columns.Append("BQ01", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT01", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ02", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT02", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ03", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT03", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ04", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT04", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ05", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT05", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ06", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT06", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ07", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT07", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ08", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT08", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ09", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT09", DataTypeEnum.adDate, 10)
            .Columns.Append("BQ10", DataTypeEnum.adDouble, 7)
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT10", DataTypeEnum.adDate, 10)
            .Columns.Append("PFTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("DELRAT", DataTypeEnum.adDouble, 5)
            .Columns.Append("LUPDTE", DataTypeEnum.adDate, 10)
            ' Runs after every column is appended and before the table reaches the catalog.
            ' Assigning the attribute replaces any other attribute with adColNullable alone, so
            ' every field, index keys included, accepts Null. On the maintenance path this loop
            ' has no effect on the existing columns.
            For i As Integer = 0 To (tbl.Columns.Count - 1)
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' The index objects are stored in ExpTableStru fields, not in locals, so each call
            ' replaces indx0 to indx14. Unique and PrimaryKey stay at their ADOX defaults, so no
            ' index here rejects duplicate keys.
            ExpTableStru.indx0 = New Index
            With ExpTableStru.indx0
                ' Keys on PINUMBER and then ORCN, both ascending, because no sort order is set for
                ' this index.
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
                .Columns.Append("ORCN")
            End With

            tbl.Indexes.Append(ExpTableStru.indx0)
            ' NBRCSTM sorts by NBR, then CSTM, then NODRDTE. Only NODRDTE is descending, so among
            ' rows sharing NBR and CSTM a later order date comes before an earlier one.
            ExpTableStru.indx1 = New Index
            With ExpTableStru.indx1
                .Name = "NBRCSTM"
                .Columns.Append("NBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                ' SortOrder can be set only after the column has been appended to the index, so
                ' this line has to stay below the Append of NODRDTE.
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
            ExpTableStru.indx2 = New Index
            With ExpTableStru.indx2
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)
            ExpTableStru.indx3 = New Index
            With ExpTableStru.indx3
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)
            ExpTableStru.indx4 = New Index
            With ExpTableStru.indx4
                .Name = "OURNB2CSTM"
                .Columns.Append("OURNB2")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)
            ExpTableStru.indx5 = New Index
            With ExpTableStru.indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx5)
            ExpTableStru.indx6 = New Index
            ' The CNTY indexes repeat the CSTM ones with COUNTRY in place of CSTM, keeping NODRDTE
            ' descending as the last key.
            With ExpTableStru.indx6
                .Name = "NBRCNTY"
                .Columns.Append("NBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx6)
            ExpTableStru.indx7 = New Index
            With ExpTableStru.indx7
                .Name = "OURNBRCNTY"
                .Columns.Append("OURNBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx7)
            ExpTableStru.indx8 = New Index
            With ExpTableStru.indx8
                .Name = "PINBRCNTY"
                .Columns.Append("PINBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx8)
            ExpTableStru.indx9 = New Index
            With ExpTableStru.indx9
                .Name = "OURNB2CNTY"
                .Columns.Append("OURNB2")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx9)
            ExpTableStru.indx10 = New Index
            With ExpTableStru.indx10
                .Name = "FCTYNBRCNTY"
                .Columns.Append("FCTYNBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx10)
            ' The DATE indexes drop the second key, so rows sharing NBR come out newest order date
            ' first.
            ExpTableStru.indx11 = New Index
            With ExpTableStru.indx11
                .Name = "NBRDATE"
                .Columns.Append("NBR")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx11)
            ExpTableStru.indx12 = New Index
            With ExpTableStru.indx12
                .Name = "OURNBRDATE"
                .Columns.Append("OURNBR")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx12)
            ExpTableStru.indx13 = New Index
            With ExpTableStru.indx13
                .Name = "OURNB2DATE"
                .Columns.Append("OURNB2")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx13)

            ' A single-column, non-unique index, so duplicate ITMREC values are still accepted.
            ExpTableStru.indx14 = New Index
            With ExpTableStru.indx14
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(ExpTableStru.indx14)


        End With
        ' Append creates the table, its columns and its indexes in one step. Because trapping is
        ' relaxed, a failure does not stop the method, and its result is visible only through Err.
        Cat.Tables.Append(tbl)

        ' Err holds the most recent failure since trapping was relaxed, so this test can also see
        ' an error from the column or index definitions when Append itself did not fail. Only this
        ' one code leads to the maintenance branch; any other code goes to the last branch.
        If Err.Number = -2147217857 Then
            ' Only an MTN of exactly "Y" rebuilds the indexes; any other value, including an empty
            ' one, takes the branch that leaves the table untouched.
            If ExpTableStru.MTN = "Y" Then
                ' The unused table definition is released first; all further work goes to the
                ' table already stored in the catalog.
                tbl = Nothing
                ' The literal MAQTSTATU matches TblName set above; renaming the table means
                ' changing every one of these literals as well. AA receives the index count before
                ' deletion and is overwritten after deletion and again after the rebuild.
                AA = Cat.Tables("MAQTSTATU").Indexes.Count
                ' Each index is deleted by name. Under relaxed trapping, a name that is missing
                ' simply fails and the next deletion still runs.
                Cat.Tables("MAQTSTATU").Indexes.Delete("PINUMBER")
                Cat.Tables("MAQTSTATU").Indexes.Delete("NBRCSTM")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNBRCSTM")
                Cat.Tables("MAQTSTATU").Indexes.Delete("PINBRCSTM")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNB2CSTM")
                Cat.Tables("MAQTSTATU").Indexes.Delete("FCTYNBRCSTM")
                Cat.Tables("MAQTSTATU").Indexes.Delete("NBRCNTY")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNBRCNTY")
                Cat.Tables("MAQTSTATU").Indexes.Delete("PINBRCNTY")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNB2CNTY")
                Cat.Tables("MAQTSTATU").Indexes.Delete("FCTYNBRCNTY")
                Cat.Tables("MAQTSTATU").Indexes.Delete("NBRDATE")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNBRDATE")
                Cat.Tables("MAQTSTATU").Indexes.Delete("OURNB2DATE")
                Cat.Tables("MAQTSTATU").Indexes.Delete("ITMREC")
                AA = Cat.Tables("MAQTSTATU").Indexes.Count
                ' Clearing here throws away any deletion errors, so the check after the rebuild
                ' reports only failures from appending the new indexes.
                Err.Clear()
                ' These fifteen definitions must stay the same as those in the creation path;
                ' otherwise a new database and a maintained one end up with different indexes.
                ExpTableStru.indx0 = New Index
                With ExpTableStru.indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER")
                    .Columns.Append("ORCN")
                End With
                ' Appending to a table that already belongs to the catalog writes the index to the
                ' database right away. A failure here is skipped, and the next index is still
                ' tried.
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx0)
                ExpTableStru.indx1 = New Index
                With ExpTableStru.indx1
                    .Name = "NBRCSTM"
                    .Columns.Append("NBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx1)
                ExpTableStru.indx2 = New Index
                With ExpTableStru.indx2
                    .Name = "OURNBRCSTM"
                    .Columns.Append("OURNBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx2)
                ExpTableStru.indx3 = New Index
                With ExpTableStru.indx3
                    .Name = "PINBRCSTM"
                    .Columns.Append("PINBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx3)
                ExpTableStru.indx4 = New Index
                With ExpTableStru.indx4
                    .Name = "OURNB2CSTM"
                    .Columns.Append("OURNB2")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx4)
                ExpTableStru.indx5 = New Index
                With ExpTableStru.indx5
                    .Name = "FCTYNBRCSTM"
                    .Columns.Append("FCTYNBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx5)
                ExpTableStru.indx6 = New Index
                With ExpTableStru.indx6
                    .Name = "NBRCNTY"
                    .Columns.Append("NBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx6)
                ExpTableStru.indx7 = New Index
                With ExpTableStru.indx7
                    .Name = "OURNBRCNTY"
                    .Columns.Append("OURNBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx7)
                ExpTableStru.indx8 = New Index
                With ExpTableStru.indx8
                    .Name = "PINBRCNTY"
                    .Columns.Append("PINBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx8)
                ExpTableStru.indx9 = New Index
                With ExpTableStru.indx9
                    .Name = "OURNB2CNTY"
                    .Columns.Append("OURNB2")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx9)
                ExpTableStru.indx10 = New Index
                With ExpTableStru.indx10
                    .Name = "FCTYNBRCNTY"
                    .Columns.Append("FCTYNBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx10)
                ExpTableStru.indx11 = New Index
                With ExpTableStru.indx11
                    .Name = "NBRDATE"
                    .Columns.Append("NBR")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx11)
                ExpTableStru.indx12 = New Index
                With ExpTableStru.indx12
                    .Name = "OURNBRDATE"
                    .Columns.Append("OURNBR")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx12)
                ExpTableStru.indx13 = New Index
                With ExpTableStru.indx13
                    .Name = "OURNB2DATE"
                    .Columns.Append("OURNB2")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = SortOrderEnum.adSortDescending
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx13)

                ExpTableStru.indx14 = New Index
                With ExpTableStru.indx14
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC")
                End With
                Cat.Tables("MAQTSTATU").Indexes.Append(ExpTableStru.indx14)
                ' The final count lands in AA. The method itself makes no decision on this value.
                AA = Cat.Tables("MAQTSTATU").Indexes.Count
                ' Number and description are copied before cleanup, so a failure while closing
                ' cannot replace the error being reported. If several index appends failed, only
                ' the last one is kept.
                Dim IdxErrNum As Integer = Err.Number
                Dim IdxErrDesc As String = Err.Description
                tbl = Nothing
                ' Closing the connection ends the catalog's access to the database; Cat is
                ' released only afterwards.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                If IdxErrNum <> 0 Then
                    ' Restoring normal trapping first is required, because a raise under Resume
                    ' Next would be skipped and the caller would never see it.
                    On Error GoTo 0
                    ' The caller receives the captured number and description, but the database
                    ' has already been closed and the shared objects released.
                    Err.Raise(IdxErrNum, , IdxErrDesc)
                End If
            Else
                ' MTN other than "Y": the existing table and its indexes stay as they are, only
                ' the objects are released, and no error reaches the caller although Append
                ' failed.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            End If
        Else
            ' Reached when the table was created just now, or when Append raised a different
            ' error. Cleanup is done, and a different error is then raised to the caller.
            Dim TblErrNum As Integer = Err.Number
            Dim TblErrDesc As String = Err.Description
            ' Cleanup runs before the error is inspected, so the connection is closed whether the
            ' table was created or not.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A zero number means nothing failed since trapping was relaxed, and the method
            ' returns normally with the new table in place.
            If TblErrNum <> 0 Then
                On Error GoTo 0
                ' Trapping is restored for the same reason as in the maintenance branch, so the
                ' raise actually reaches the caller with the original code.
                Err.Raise(TblErrNum, , TblErrDesc)
            End If
        End If
    End Sub
End Module
