''' <summary>
''' Creates three password-protected Jet databases on demand: STKODRCRD.MDB in StkDir, a per-order
''' file named from PINO in PStkOdrDir, and STKLIST.MDB in StkDir. Each public routine follows the
''' same path. It creates the .MDB with ADOX when Dir cannot find it, then opens an ADODB connection
''' with PSWD. It then describes one table, its columns and its indexes on a detached ADOX.Table and
''' appends it to the catalog. The routines overwrite the shared variables DbsName, TblName,
''' strConn, Cat, CatConn, tbl and the indx objects on each call. On the normal path they set Cat,
''' CatConn and tbl to Nothing before returning. After the connection is open, errors are not raised
''' but read back from Err, which decides whether FirstOPenFile runs.
''' </summary>
Module AllStkStm
    ''' <summary>
    ''' Ensures StkDir holds STKODRCRD.MDB with TABLE1 and its three indexes. FirstOPenFile runs
    ''' only when no error was recorded while the table was built and appended.
    ''' </summary>
    Public Sub AdoStkOdRcrd()
        ' DbsName and TblName are overwritten here and stay set after the routine returns. StkDir
        ' is joined with no separator added, so it must already end with one for the file to land
        ' inside that directory.
        DbsName = StkDir + "STKODRCRD.MDB"
        TblName = "TABLE1"
        ' Dir yields nothing when no file matches DbsName, so a database is created only when the
        ' file is absent. An existing file, with or without TABLE1, goes straight to the open
        ' below.
        If Trim$(Dir(DbsName)) = "" Then
            ' strConn keeps this creation string after the routine returns. Creating with Jet
            ' OLEDB:Database Password gives the new file the PSWD password, which the Open below
            ' must supply again.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn) 'CREATE DATABASE
            ' Releasing the creation catalog lets the new-file and existing-file cases continue
            ' through the same fresh Catalog and Connection.
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog : CatConn = New ADODB.Connection
        ' This Open and the Create above run before On Error Resume Next. A wrong PSWD, a missing
        ' directory or a locked file therefore raises to the caller and is not folded into the Err
        ' test at the end.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", Options:=-1)
        ' Binding the catalog to the open connection is what makes Tables.Append below create
        ' TABLE1 inside this file and not elsewhere.
        Cat.ActiveConnection = CatConn : Dim i As Double
        ' From here to End Sub a failing statement is skipped and its error only lands in Err.
        ' This includes an error thrown out of FirstOPenFile, which resumes at the next statement
        ' here and never reaches the caller.
        On Error Resume Next
        ' The table stays detached while columns and indexes are described, and nothing is written
        ' until Cat.Tables.Append. When TABLE1 already exists, every Append on tbl still succeeds
        ' and only that final Append fails.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat : .Name = TblName
            ' adVarWChar with a size becomes a Jet Text field of that many characters, so STKODR
            ' holds at most 14.
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14) '14
            .Columns.Append("DATE", ADOX.DataTypeEnum.adVarWChar, 20)   '20
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)   '14 

            .Columns.Append("TERMS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)    '3
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 3)     '3

            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)      '15
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)

            ' ODRDTE, DELDTE, NODRDTE and NDELDTE are Jet Date/Time fields. Only ODRDTE and DELDTE
            ' get indexes below, both descending.
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)

            ' TERM1 to TERM10 are ten 80-character fields. Any new column must be appended before
            ' the nullable loop, which only touches columns already in the collection.
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)

            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 30)
            ' SHMK10 is 20 characters while SHMK1 to SHMK9 are 30, so widths within this group
            ' differ.
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)

            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20)

            ' The OLN run goes from OLN11 to OLN50, forty 80-character fields that bring the table
            ' to 94 columns.
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)

            .Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)

            ' Runs over every column appended so far, so with 94 columns i goes from 0 to 93.
            ' Assigning adColNullable replaces the whole Attributes value, and doing it before the
            ' table exists creates every field accepting Null. A row read back may therefore hold
            ' Null in any column.
            For i = 0 To .Columns.Count - 1 : .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable : Next

            ' An index column is tied to the table column of the same name, so the name must match
            ' a column appended above. Unique and PrimaryKey are left at their ADOX defaults, so
            ' STKODR values may repeat.
            indx0 = New ADOX.Index : With indx0
                .Name = "STKODR"
                .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)


            indx1 = New ADOX.Index : With indx1
                .Name = "ODRDTE"
                .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                ' SortOrder is reached through the name just appended, so it has to follow that
                ' Append. Descending order puts the latest ODRDTE first when the index is walked.
                .Columns("ODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index : With indx2
                .Name = "DELDTE"
                ' Same pattern as ODRDTE: a single-column descending index that lists the newest
                ' DELDTE first.
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("DELDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)
        End With
        ' One call creates the table with all 94 nullable columns and the three indexes. This is
        ' the statement that sets the table-exists code when TABLE1 is already in the file.
        Cat.Tables.Append(tbl)

        ' Err keeps the latest error raised since On Error Resume Next, so an error from a column
        ' or index Append can decide this test as well as one from Tables.Append. Only a value of
        ' 0 sends control to FirstOPenFile.
        If Err.Number = -2147217857 Then        'TABLE If exist
            ' With TABLE1 already present the file is left unchanged, the objects are released and
            ' FirstOPenFile is not called.
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
        Else
            ' Err is copied before the cleanup line because an error from CatConn.CLOSE would also
            ' be stored in Err under Resume Next. Without the copy, that error could change the
            ' decision below.
            Dim errNo As Integer = Err.Number
            ' The connection is closed before FirstOPenFile runs, so that call never meets this
            ' routine's connection still open on the file.
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
            ' Reached, for example, on the first call after the file was created, or after TABLE1
            ' was removed from an existing file. Later calls take the table-exists branch.
            If errNo = 0 Then FirstOPenFile()
        End If
    End Sub

    ''' <summary>
    ''' Ensures the item file for order PINO exists with TABLE1 and its indexes. FirstOPenFile then
    ''' runs only when no error was recorded while the table was built and appended.
    ''' </summary>
    Public Sub AdoStkOdrFile()
        ' & binds looser than +, so PStkOdrDir and PINO are joined first and .MDB is added after.
        ' For example, ODR\ and P100 give ODR\P100.MDB, one database per PINO value. PStkOdrDir
        ' must end with a separator.
        DbsName = PStkOdrDir + PINO & ".MDB"
        TblName = "TABLE1"
        ' As in AdoStkOdRcrd, a missing file is created with PSWD. Any failure in this Create or
        ' the Open below raises to the caller, since Resume Next is not yet in force.
        If Trim$(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn) 'CREATE DATABASE
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog : CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", Options:=-1)
        Cat.ActiveConnection = CatConn : Dim i As Double
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat : .Name = TblName
            ' ITMREC and CSREC are Double fields, and each gets its own index below. ITMREC is
            ' also the second key of the FCTY index.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)         '5
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            ' OURNBR, NBR, PRONBR, PINBR, BARCODE and QRCODE are 22-character text. Only OURNBR
            ' and NBR are indexed here.
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)     '22
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)        '22
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)     '22
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)   '22
            .Columns.Append("BARCODE", ADOX.DataTypeEnum.adVarWChar, 22)    '22
            .Columns.Append("QRCODE", ADOX.DataTypeEnum.adVarWChar, 22)    '22

            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15) '15
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15) '15
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15) '15
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15) '15

            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)          '7
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)          '7
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)          '7

            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)          '5
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)          '6
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)           '7
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)           '7
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)        '5
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)      '5

            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)         '3

            .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)          '10
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)          '10
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)           '10

            .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("UPOTR", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("UPUDR", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)           '10

            ' FCTY is 14 characters here but only 8 in the STKLIST table built by AdoStkFile, so a
            ' value moved from this table into STKLIST must fit in 8.
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)        '7
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)           '8
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)     '7
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)     '7
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)     '7
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)     '7

            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Twenty groups follow, numbered 01 to 20, each holding a Double BQnn, a 14-character
            ' PInn and a Date DTnn. Group 13 uses PK13 of 16 characters in place of PI13, so its
            ' name cannot be formed from the PI prefix.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI02", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI03", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI04", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI05", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI06", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI07", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI08", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI09", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI10", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ11", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI11", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT11", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ12", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI12", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT12", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ13", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT13", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ14", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI14", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT14", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ15", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI15", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT15", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ16", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI16", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT16", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ17", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI17", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT17", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ18", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI18", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT18", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ19", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI19", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT19", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("BQ20", ADOX.DataTypeEnum.adDouble, 7)         '7
            .Columns.Append("PI20", ADOX.DataTypeEnum.adVarWChar, 14)       '14
            .Columns.Append("DT20", ADOX.DataTypeEnum.adDate, 10)
            ' OPICST, PPINO, CSTDLR and CFTCBM follow the twenty groups and bring the table to 136
            ' columns.
            .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)           '10
            .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)        '3        
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Covers all 136 columns, with i from 0 to 135. A column appended after this loop
            ' keeps the default attributes and does not accept Null.
            For i = 0 To .Columns.Count - 1 : .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable : Next

            ' Six indexes follow: single-column ones on ITMREC, NBR, OURNBR, CSREC and BRCN, plus
            ' FCTY. None sets Unique, so repeated values are accepted in all of them.
            indx0 = New ADOX.Index : With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index : With indx1
                .Name = "NBR"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index : With indx2
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index : With indx3
                .Name = "CSREC"
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            ' Keys rows by FCTY and then, within one FCTY, by ITMREC, so a scan of one factory
            ' walks its items in record order.
            indx4 = New ADOX.Index : With indx4
                .Name = "FCTY"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index : With indx5
                .Name = "BRCN"
                .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)

        End With
        ' Creates TABLE1 with 136 columns and six indexes in one call, or sets the table-exists
        ' code if this PINO file already has it.
        Cat.Tables.Append(tbl)

        ' Same test as in AdoStkOdRcrd: Err holds the latest error since On Error Resume Next, and
        ' only a value of 0 sends control to FirstOPenFile.
        If Err.Number = -2147217857 Then        'TABLE If exist
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
        Else
            ' Copied before the cleanup so a failure in CLOSE cannot replace the build's own error
            ' code.
            Dim errNo As Integer = Err.Number
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
            ' This is the last statement, so an error out of FirstOPenFile resumes at End If and
            ' the routine simply returns.
            If errNo = 0 Then FirstOPenFile()
        End If
    End Sub

    ''' <summary>
    ''' Ensures StkDir holds STKLIST.MDB with a STKLIST table of 60 nullable columns and five
    ''' indexes. It uses the same create, open, build and Err-test sequence as the two routines
    ''' above, and FirstOPenFile runs only after an error-free build.
    ''' </summary>
    Public Sub AdoStkFile()
        ' Here the table name matches the file's base name, STKLIST. The file sits beside
        ' STKODRCRD.MDB in StkDir, so StkDir must end with a separator.
        DbsName = StkDir + "STKLIST.MDB"
        TblName = "STKLIST"
        If Trim$(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn) 'CREATE DATABASE
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog : CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", Options:=-1)
        Cat.ActiveConnection = CatConn : Dim i As Integer
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat : .Name = TblName
            ' ITMREC is a Double with a single-column index below. The other indexed number
            ' columns are text and are each paired with FCTY.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)       '8
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)     '22
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)        '22
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)        '22
            ' FCTY is 8 characters and is the second key of four indexes below, so it takes part
            ' in every lookup except the one on ITMREC.
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)     '22
            .Columns.Append("BARCODE", ADOX.DataTypeEnum.adVarWChar, 22)    '22
            .Columns.Append("QRCODE", ADOX.DataTypeEnum.adVarWChar, 22)    '22
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("PDES1", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("PDES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES5", ADOX.DataTypeEnum.adVarWChar, 30)       '30
            .Columns.Append("PDES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PDES10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)          '15 
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)          '15 
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)          '15 
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)          '15 
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 30)          '30 

            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)        '5
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)        '1
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)         '1

            ' No default value is set on these quantity fields and each is nullable, so a new row
            ' that does not fill them stores Null, not 0.
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AVODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PODQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 8)           '8
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 8)           '8

            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PLNQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MORQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MINPQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PQTY", ADOX.DataTypeEnum.adDouble, 5)          '5
            .Columns.Append("CUFT", ADOX.DataTypeEnum.adDouble, 6)          '6
            .Columns.Append("ANW", ADOX.DataTypeEnum.adDouble, 7)           '7
            .Columns.Append("AGW", ADOX.DataTypeEnum.adDouble, 7)           '7

            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)       '10 
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)       '10 
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)       '10 

            .Columns.Append("STDUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LOWUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("COST", ADOX.DataTypeEnum.adDouble, 10)

            ' 60 columns are appended above, so i runs from 0 to 59 and each column is made
            ' nullable before the table exists.
            For i = 0 To .Columns.Count - 1 : .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable : Next

            indx0 = New ADOX.Index : With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            ' PRONBR, OURNBR, NBR and BARCODE are each indexed with FCTY as second key. None is
            ' unique, so the same number may appear under several FCTY values and may also repeat
            ' under one.
            indx1 = New ADOX.Index : With indx1
                .Name = "PRONBR"
                .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index : With indx2
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index : With indx3
                .Name = "NBR"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index : With indx4
                .Name = "BARCODE"
                .Columns.Append("BARCODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
        End With
        ' Writes the 60 columns and five indexes in one call. On an existing STKLIST this is the
        ' failing statement that sets the table-exists code.
        Cat.Tables.Append(tbl)
        ' Same rule as the other two routines: an existing STKLIST leaves the file as it is and
        ' skips FirstOPenFile, and so does any other error.
        If Err.Number = -2147217857 Then        'TABLE If exist       
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
        Else
            ' Same copy-before-cleanup step as above, so an error from CLOSE cannot turn a clean
            ' build into a skipped FirstOPenFile.
            Dim errNo As Integer = Err.Number
            tbl = Nothing : CatConn.CLOSE() : CatConn = Nothing : Cat = Nothing
            If errNo = 0 Then FirstOPenFile()
        End If
    End Sub
End Module
