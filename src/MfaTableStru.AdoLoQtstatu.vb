' Makes sure the Jet database file LQTSTATU.MDB exists in the LoperDir folder and holds an
' LQTSTATU table with the expected columns and indexes. If the file is missing, it is first
' created with password PSWD. A catalog is then opened on it with that password, and a full table
' definition with fifteen non-unique indexes is appended. When that append fails with one specific
' error code, the code works on the LQTSTATU table already in the file instead. It adds the
' PROTYPE column if absent and, only when MTN is "Y", drops and rebuilds all fifteen indexes.
' Every branch ends by closing the connection and releasing the shared catalog objects, so each
' call starts from fresh objects.
Partial Module MfaTableStru
    ''' <summary>
    ''' Takes no arguments and reads LoperDir, PSWD and MTN from shared variables, so callers must
    ''' set them before calling. Results go to disk only. Cat, CatConn, tbl, the indx variables, CC1
    ''' and AA are shared variables that this routine overwrites and leaves set to Nothing or empty.
    ''' </summary>
    Sub AdoLoQtstatu()
        ' LoperDir is joined directly to the file name, so it must already end with a path
        ' separator. For example, a folder value without the trailing backslash would produce a
        ' file name fused onto the folder name.
        DbsName = LoperDir & "LQTSTATU.MDB"
        ' Later code names the table with the literal "LQTSTATU" instead of TblName, so renaming
        ' the table means changing both.
        TblName = "LQTSTATU"
        ' Dir returns an empty string when no normal file matches, so this branch runs only when
        ' the database file does not exist yet.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then


            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"


            Cat = New ADOX.Catalog()

            ' Catalog.Create both writes the empty MDB file and leaves an open connection on the
            ' catalog.
            Cat.Create(strConn)
            ' The connection that Create opened is closed here so the file is not held open. The
            ' fresh connection opened below then becomes the only one this routine uses.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()


            ' Releases the creation catalog before a new one is built. Cat is reassigned just
            ' below either way.
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' This password-bearing connection is the one all catalog work runs through. If PSWD does
        ' not match the file's password, the open fails before error trapping starts.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection lets Tables, Indexes and Columns read and
        ' change the real file schema.
        Cat.ActiveConnection = CatConn

        ' From here on, every runtime error is swallowed and execution continues. The only error
        ' the code inspects is the one checked right after Cat.Tables.Append. Failures in the
        ' index deletes and appends further down pass silently.
        On Error Resume Next

        ' The table is built fully in memory, with columns, nullability and indexes. It reaches
        ' the file only when Cat.Tables.Append runs after the With block.
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before adding columns ties the table to this catalog, so
            ' provider-specific column properties can be used on it.
            .ParentCatalog = Cat
            .Name = TblName
            ' ITMREC is a Double and gets its own single-column index, ITMREC, below.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            ' adVarWChar columns hold Unicode text, and the size caps the character count. For
            ' example, PINUMBER accepts up to 14 characters.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14) 'STRING ORDER FOR CUSTOMER
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14) 'CUSTOMER SHORT NAME
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8) 'CUSTOMER SHORT NAME
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14) 'COUNTRY
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10) 'RATE
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10) 'DOLLAR RATE
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3) 'CURRENCY
            ' NODRDTE is the date column placed last, in descending order, in most of the indexes
            ' below.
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
            ' ORCN is paired with PINUMBER in the PINUMBER index, which orders the lines of one
            ' PINUMBER by this counter.
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5) 'ORDER COUNTER
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7) 'STOCK
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7) 'PSTKQ type stock
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10) 'UNIT PRICE
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10) 'STANDAR COST
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10) 'COST FROM MFA
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6) 'NO. OF PACKS
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6) 'TOTAL NET WEIGHT
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6) 'TOTAL GROSS WEIGHT
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7) 'TOTAL TRANSSHIP-ED QTTY
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7) 'PARTIAL TRANSSHIP-ED QTTY
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7) 'TOTAL ARRIVED QTTY (STOCK)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7) 'PARTIAL ARRIVED QTTY (STOCK)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2) ' WHICH BATCH NUMBER
            ' The single-character flag columns that follow hold one character each, such as the Y
            ' or N noted beside them.
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1) ' SHIPPED FROM STOCK ? (Y/N)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1) ' TRANSSHIPPED ? (Y/N)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1) ' PACKED ? (Y/N)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1) ' COMBINED YES OR NO
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1) ' CUSTOMER OTHER DATA
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1) ' FACTORY OTHER DATA
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1) ' DHL ETC.. OTHERS DATA
            ' Ten repeated groups, 01 through 10, follow. Each group is a Double BQ, a
            ' 16-character PK text and a DT date, so adding an eleventh group means adding three
            ' columns with matching names.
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
            ' PROTYPE is the last column of a new table. Older files without it get it added in
            ' the existing-table branch below.
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)

            ' Runs over every column appended above, so any column added to the list later is
            ' covered automatically.
            For i As Integer = 0 To tbl.Columns.Count - 1
                ' Marks each column as nullable, so rows can be inserted with any field left
                ' empty. This assigns the attribute rather than combining it, so any other
                ' attribute on a column is replaced.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' None of the fifteen indexes sets Unique or PrimaryKey, which leaves them at the ADOX
            ' default of false. Duplicate keys are therefore allowed, for example two rows with
            ' the same PINUMBER and ORCN.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINUMBER"
                ' Index columns are matched to table columns by name. The type and size given here
                ' must name columns that already exist in the table definition.
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            ' The next ten indexes share one pattern: a number column, then a grouping column of
            ' CSTM or COUNTRY, then NODRDTE. The number column is NBR, OURNBR, PINBR, OURNB2 or
            ' FCTYNBR.
            indx1 = New ADOX.Index
            With indx1
                .Name = "NBRCSTM"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                ' The descending sort on NODRDTE means that, within one number and customer, the
                ' most recent order date comes first when reading in index order.
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "OURNB2CSTM"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5)

            indx6 = New ADOX.Index
            With indx6
                ' This and the next four indexes repeat the five number columns, grouped by
                ' COUNTRY instead of CSTM.
                .Name = "NBRCNTY"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.Index
            With indx7
                .Name = "OURNBRCNTY"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "PINBRCNTY"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx8)

            indx9 = New ADOX.Index
            With indx9
                .Name = "OURNB2CNTY"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx9)

            indx10 = New ADOX.Index
            With indx10
                .Name = "FCTYNBRCNTY"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx10)

            indx11 = New ADOX.Index
            With indx11
                ' The three DATE indexes drop the grouping column. Rows for one NBR, OURNBR or
                ' OURNB2 are ordered only by newest NODRDTE first.
                .Name = "NBRDATE"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx11)

            indx12 = New ADOX.Index
            With indx12
                .Name = "OURNBRDATE"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "OURNB2DATE"
                .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx13)

            ' ITMREC is the only index over a single column with no date ordering.
            indx14 = New ADOX.Index
            With indx14
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)

        End With
        ' This is the only schema write for a new table. If it succeeds, Err.Number stays clear of
        ' the checked code and the final Else branch just closes up.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads into the upgrade branch, which then reads the LQTSTATU
        ' table already in the catalog. Any other failure, and success too, falls to the final
        ' Else, which closes the connection without changing anything.
        If Err.Number = -2147217857 Then
            ' Drops the in-memory definition that was never stored. From here on, all changes go
            ' through Cat.Tables("LQTSTATU"), the table actually in the file.
            tbl = Nothing
            CC1 = ""
            ' Scans the existing columns by exact name and sets CC1 to "HAVE" when PROTYPE is
            ' found. The column is then added at most once per file, however often this routine
            ' runs.
            For p As Integer = 0 To Cat.Tables("LQTSTATU").Columns.Count - 1
                If Cat.Tables("LQTSTATU").Columns(p).Name = "PROTYPE" Then
                    CC1 = "HAVE"
                End If
            Next
            If CC1 <> "HAVE" Then
                ' Adds the missing PROTYPE column to the stored table with the same type and size
                ' as in a newly created table.
                Cat.Tables("LQTSTATU").Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Sets the Jet "Allow Zero Length" property to -1, which is True in VB, so empty
                ' strings can be stored in PROTYPE.
                Cat.Tables("LQTSTATU").Columns("PROTYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' Resets the shared flag so a later caller does not see a stale "HAVE".
            CC1 = ""
            ' Index rebuilding runs only when MTN is exactly "Y". Otherwise the existing indexes
            ' are kept as they are.
            If MTN = "Y" Then
                tbl = Nothing
                AA = Cat.Tables("LQTSTATU").Indexes.Count

                ' Each of the fifteen indexes is deleted by name. Under Resume Next, an index that
                ' does not exist is skipped silently, so files with only some of these indexes can
                ' still be rebuilt.
                Cat.Tables("LQTSTATU").Indexes.Delete("PINUMBER")
                Cat.Tables("LQTSTATU").Indexes.Delete("NBRCSTM")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNBRCSTM")
                Cat.Tables("LQTSTATU").Indexes.Delete("PINBRCSTM")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNB2CSTM")
                Cat.Tables("LQTSTATU").Indexes.Delete("FCTYNBRCSTM")
                Cat.Tables("LQTSTATU").Indexes.Delete("NBRCNTY")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNBRCNTY")
                Cat.Tables("LQTSTATU").Indexes.Delete("PINBRCNTY")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNB2CNTY")
                Cat.Tables("LQTSTATU").Indexes.Delete("FCTYNBRCNTY")
                Cat.Tables("LQTSTATU").Indexes.Delete("NBRDATE")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNBRDATE")
                Cat.Tables("LQTSTATU").Indexes.Delete("OURNB2DATE")
                Cat.Tables("LQTSTATU").Indexes.Delete("ITMREC")

                AA = Cat.Tables("LQTSTATU").Indexes.Count

                ' The rebuilt definitions repeat the creation block index for index. Any change to
                ' an index above must be copied here, or rebuilt files will differ from newly
                ' created ones.
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ' Indexes are appended straight to the stored table, so each one is written to the
                ' file as it is added.
                Cat.Tables("LQTSTATU").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "NBRCSTM"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "OURNBRCSTM"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx2)

                indx3 = New ADOX.Index
                With indx3
                    .Name = "PINBRCSTM"
                    .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx3)

                indx4 = New ADOX.Index
                With indx4
                    .Name = "OURNB2CSTM"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx4)

                indx5 = New ADOX.Index
                With indx5
                    .Name = "FCTYNBRCSTM"
                    .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx5)

                indx6 = New ADOX.Index
                With indx6
                    .Name = "NBRCNTY"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx6)

                indx7 = New ADOX.Index
                With indx7
                    .Name = "OURNBRCNTY"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx7)

                indx8 = New ADOX.Index
                With indx8
                    .Name = "PINBRCNTY"
                    .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx8)

                indx9 = New ADOX.Index
                With indx9
                    .Name = "OURNB2CNTY"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx9)

                indx10 = New ADOX.Index
                With indx10
                    .Name = "FCTYNBRCNTY"
                    .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx10)

                indx11 = New ADOX.Index
                With indx11
                    .Name = "NBRDATE"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx11)

                indx12 = New ADOX.Index
                With indx12
                    .Name = "OURNBRDATE"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx12)

                indx13 = New ADOX.Index
                With indx13
                    .Name = "OURNB2DATE"
                    .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx13)

                indx14 = New ADOX.Index
                With indx14
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("LQTSTATU").Indexes.Append(indx14)

                AA = Cat.Tables("LQTSTATU").Indexes.Count

                ' The rebuild path ends with the same cleanup as the other branches: close the
                ' connection, then release the catalog objects.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing

            Else
                ' With MTN not "Y", only the PROTYPE check has run. The connection is closed the
                ' same way.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            End If
        Else
            ' Reached when the new table was appended or when Append failed with any other error
            ' code. Either way, closing the connection releases the file for other users.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
