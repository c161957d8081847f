' Ensures that a per-PI Access database file under LanDir exists and holds a table named TABLE1
' with a fixed column layout and six indexes. When the file is missing, it is created with the
' password PSWD and the table is built. FirstOPenFile is then called unless the table build left
' one specific error code in Err. When the file already exists, a table named after PINO is either
' dropped or renamed to TABLE1, the index set of TABLE1 is updated using the BRCN index as a
' marker, and TABLE1 is created if it is still absent. All inputs and working objects (PINO, PSWD,
' LanDir, the catalog, connection, table and index objects, and the string flags) live outside the
' method, so they must be set before the call and are overwritten by it.
Partial Module ExpBrarorexA
    ''' <summary>
    ''' Takes no arguments and returns nothing; its results are the database file on disk and the
    ''' HaveMdb flag. PINO, PSWD and LanDir must already hold values, because every path and
    ''' connection string used below is built from them.
    ''' </summary>
    Public Sub PiForNbToLan()
        DbsName = OperDir & "PIGROUP.MDB"
        ' The path is plain concatenation, so LanDir must end with a separator; for example LanDir
        ' "X:\" and PINO "A12" give "X:\OPERATE\PI-FILE\A12.MDB". Each distinct PINO value maps to
        ' its own file.
        DbsNameA = LanDir & "OPERATE\PI-FILE\" & PINO & ".MDB"
        ' TblNameA is the name given to each table this method creates, and the literal "TABLE1"
        ' used in the checks below must stay equal to it; TblName receives PINO, the table name
        ' that the existing-file branch searches for and replaces.
        TblName = PINO : TblNameA = "TABLE1"

        ' Dir returns the file name when the file exists and an empty string when it does not, so
        ' an empty trimmed result means the database must be created from scratch.
        If Trim(Dir(DbsNameA, FileAttribute.Normal)) = "" Then
            ' Catalog.Create writes a new empty Jet database file at DbsNameA, protected by the
            ' password in PSWD; the same password must be supplied in every later connection
            ' string or those opens fail.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open ADODB connection, reached through the
            ' cast; it is closed here so the file is released before the table-building branch
            ' opens a fresh connection of its own.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            ' HaveMdb records whether the file existed before this call ("N" for newly created,
            ' "Y" for already present) and stays set after the method returns; the next If reads
            ' it to choose between building a table in the new file and checking the existing one.
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If
        ' New-file path: the database was just created empty, so TABLE1 cannot exist yet and is
        ' built directly, without any migration or index checks.
        If HaveMdb = "N" Then
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            ' An explicit Connection object is opened and handed to the catalog, instead of a
            ' connection string, so that CatConn can be closed directly once the table is
            ' appended. Empty user and password arguments are passed because the database password
            ' travels in the connection string.
            CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", ADODB.ConnectModeEnum.adModeUnknown)
            Cat.ActiveConnection = CatConn
            ' From here to the end of the procedure any run-time error is skipped and execution
            ' moves on to the next statement. The error stays in Err, which is what the check
            ' after the table append inspects, so a failed column or index append does not stop
            ' the build.
            On Error Resume Next
            ' The table is assembled in memory and is only written to the file by
            ' Cat.Tables.Append after the With block; ParentCatalog is set first so the columns
            ' and indexes are bound to this catalog.
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat : .Name = TblNameA
                ' This column list defines 169 columns and is repeated exactly in the branch that
                ' creates TABLE1 inside an existing file, so both lists must be changed together.
                ' An existing TABLE1 only has its indexes checked, never its columns, so a column
                ' added here reaches only tables this method creates after the change.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)
                ' DES, DESP, DESE and DESC are four parallel groups of ten text columns, each up
                ' to 30 characters, numbered 1 to 10 without zero padding.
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
                .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
                ' BRCN is a numeric column that also gets its own index; whether an index named
                ' BRCN exists is what the existing-file branch uses to decide that the index set
                ' is current.
                .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("BTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("BTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("CCDE", ADOX.DataTypeEnum.adVarWChar, 17)
                .Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPOTR", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPUDR", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
                .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
                .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
                ' BQ, PK and DT repeat as twenty triples numbered 01 to 20 with two-digit padding,
                ' 60 columns in all: a number, a text value of up to 20 characters and a date.
                .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ11", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT11", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ12", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT12", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ13", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT13", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ14", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT14", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ15", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT15", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ16", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT16", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ17", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT17", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ18", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT18", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ19", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT19", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("BQ20", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DT20", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14) 'INSERT or DELETE 1ST-QTY
                .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5) 'GATHER-INV.FOR-IP-NET-2021/12/06
                .Columns.Append("OTQTY", ADOX.DataTypeEnum.adDouble, 7)
                Dim n As Integer
                ' Each column's Attributes is set to adColNullable, so all 169 columns accept
                ' nulls and rows can be inserted with only some fields filled. The loop bound
                ' comes from the live column count, so columns added above are covered without
                ' touching this line.
                For n = 0 To tbl.Columns.Count - 1 : .Columns(n).Attributes = ADOX.ColumnAttributesEnum.adColNullable : Next n
                ' Each index object is named after its column and appended to the table before the
                ' table itself is appended. None of them sets Unique or PrimaryKey, so duplicate
                ' values are allowed and the table has no primary key.
                indx0 = New ADOX.Index : With indx0 : .Name = "ITMREC" : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx0)
                indx1 = New ADOX.Index : With indx1 : .Name = "NBR" : .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx1)
                indx2 = New ADOX.Index : With indx2 : .Name = "OURNBR" : .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx2)
                indx3 = New ADOX.Index : With indx3 : .Name = "CSREC" : .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx3)
                ' FCTY is a two-column index ordered FCTY first, then ITMREC, so it serves lookups
                ' by FCTY alone or by FCTY and ITMREC together.
                indx4 = New ADOX.Index : With indx4 : .Name = "FCTY" : .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar) : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx4)
                ' BRCN is the sixth index and the marker the existing-file branch checks; leaving
                ' it out here would make that branch drop and rebuild the indexes of this file on
                ' the next call.
                indx5 = New ADOX.Index : With indx5 : .Name = "BRCN" : .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx5)
            End With : Cat.Tables.Append(tbl)
            ' Err.Number holds the most recent error raised anywhere since On Error Resume Next,
            ' not only from the Append. When it equals this particular code, the objects are
            ' released without calling FirstOPenFile; any other value, including zero, takes the
            ' other branch.
            If Err.Number = &H80040E3F Then
                tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Else
                ' Besides releasing the connection and catalog, this branch calls FirstOPenFile.
                ' The call comes after the connection is closed, so that routine meets the file
                ' with TABLE1 already written and no connection from this method still open.
                tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing : FirstOPenFile()
            End If
        Else
            ' Existing-file path: the file is already there, so its tables are inspected and
            ' reconciled rather than created outright.
            Cat = New ADOX.Catalog
            ' Assigning a connection string to ActiveConnection makes the catalog open and hold
            ' its own connection. That is why the close at the end goes through
            ' Cat.ActiveConnection when TABLE1 was found, rather than through CatConn.
            Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' BB and CC are string flags held outside the method, so they are cleared before the
            ' scan. BB becomes "HAVEPINO" when a table named PINO exists, and CC becomes
            ' "HAVETABLE1" when TABLE1 exists. Names are compared after Trim, so leading or
            ' trailing spaces do not prevent a match.
            BB = "" : CC = ""
            For N22 As Integer = 0 To Cat.Tables.Count - 1
                AA = Cat.Tables.Item(N22).Name : If Trim(AA) = Trim(PINO) Then : BB = "HAVEPINO" : End If
                If Trim(AA) = "TABLE1" Then : CC = "HAVETABLE1" : End If
            Next N22
            ' When both the PINO table and TABLE1 exist, the PINO table is dropped and TABLE1 is
            ' kept, so rows in the PINO table are discarded. When only PINO exists, it is renamed.
            ' When only TABLE1 exists, or neither does, nothing changes here; a missing TABLE1 is
            ' created further down.
            If CC = "HAVETABLE1" And BB = "HAVEPINO" Then
                For N22 As Integer = 0 To Cat.Tables.Count - 1
                    ' Exit For is needed because the loop bound was fixed when the loop started.
                    ' After the delete the collection is one shorter, and continuing could index
                    ' past its end.
                    AA = Cat.Tables.Item(N22).Name : If Trim(AA) = Trim(PINO) Then : Cat.Tables.Delete(PINO) : Exit For : End If
                Next N22
            ElseIf BB = "HAVEPINO" And CC = "" Then
                For N22 As Integer = 0 To Cat.Tables.Count - 1
                    ' Renaming does not change the count, so the loop runs on without Exit For;
                    ' the renamed table no longer matches PINO, so it is renamed just once.
                    AA = Cat.Tables.Item(N22).Name : If Trim(AA) = Trim(PINO) Then : Cat.Tables(N22).Name = "TABLE1" : End If
                Next N22
            End If
            ' The flags are cleared again because the set of tables may have changed above. DD is
            ' set only by the scan that follows, so a value left from an earlier call cannot make
            ' a missing TABLE1 look present.
            BB = "" : CC = "" : DD = ""
            ' DD records whether TABLE1 exists after the delete or rename. It selects index
            ' maintenance or table creation below and, at the end, which connection object is
            ' closed.
            For N22 As Integer = 0 To Cat.Tables.Count - 1 : AA = Cat.Tables.Item(N22).Name : If Trim(AA) = "TABLE1" Then : DD = "HAVETABLE" : End If : Next N22
            If DD = "HAVETABLE" Then
                ' BB is reused to hold the index count of TABLE1; a table with no indexes at all
                ' first receives five single-column indexes.
                BB = Cat.Tables("TABLE1").Indexes.Count
                If BB = 0 Then
                    ' This Append form takes an index name and a column name and creates a
                    ' single-column index. FCTY here covers only the FCTY column, unlike the
                    ' two-column FCTY index built elsewhere.
                    Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC") : Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                    Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR") : Cat.Tables("TABLE1").Indexes.Append("CSREC", "CSREC")
                    Cat.Tables("TABLE1").Indexes.Append("FCTY", "FCTY")
                End If
                BB = "" : FF1 = ""
                ' FF1 becomes "HAVEBRCN" only when an index with exactly that name exists; if it
                ' is absent, the five older indexes are replaced.
                For N22 As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                    If Cat.Tables("TABLE1").Indexes.Item(N22).Name = "BRCN" Then : FF1 = "HAVEBRCN" : End If
                Next N22
                ' Without BRCN, the five named indexes are dropped and all six are rebuilt in the
                ' same shape as for a new table. Example: a TABLE1 with no indexes gets five from
                ' the step above, still has no BRCN, and so ends with the six-index set. A TABLE1
                ' that already has BRCN is left untouched.
                If FF1 <> "HAVEBRCN" Then
                    ' The five deletes expect indexes with exactly these names to exist. On this
                    ' path no error handler has been set yet, so a failure here propagates to the
                    ' caller. The deletes come before the appends so the rebuilt indexes can reuse
                    ' the same names.
                    Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                    Cat.Tables("TABLE1").Indexes.Delete("NBR")
                    Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                    Cat.Tables("TABLE1").Indexes.Delete("CSREC")
                    Cat.Tables("TABLE1").Indexes.Delete("FCTY")
                    indx0 = New ADOX.Index : With indx0 : .Name = "ITMREC" : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx0)
                    indx1 = New ADOX.Index : With indx1 : .Name = "NBR" : .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx1)
                    indx2 = New ADOX.Index : With indx2 : .Name = "OURNBR" : .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx2)
                    indx3 = New ADOX.Index : With indx3 : .Name = "CSREC" : .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx3)
                    ' FCTY is rebuilt as the two-column FCTY-then-ITMREC index, replacing the
                    ' single-column one.
                    indx4 = New ADOX.Index : With indx4 : .Name = "FCTY" : .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar) : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx4)
                    indx5 = New ADOX.Index : With indx5 : .Name = "BRCN" : .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar) : End With : Cat.Tables("TABLE1").Indexes.Append(indx5)
                End If
                ' FF1 lives outside the method and is cleared so its value does not carry into a
                ' later call.
                FF1 = ""
            Else
                ' TABLE1 is still missing, so a fresh catalog and an explicitly opened CatConn are
                ' used, as in the new-file path. CatConn is the object closed at the end because
                ' DD stays empty.
                Cat = New ADOX.Catalog
                CatConn = New ADODB.Connection
                CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", ADODB.ConnectModeEnum.adModeUnknown)
                Cat.ActiveConnection = CatConn
                ' As in the new-file path, errors from here onward are skipped. Unlike that path,
                ' Err is not inspected afterwards and FirstOPenFile is not called.
                On Error Resume Next
                tbl = New ADOX.Table
                With tbl
                    ' The table takes the name TblNameA, so the "TABLE1" checks above find it on
                    ' the next call and only maintain its indexes.
                    .ParentCatalog = Cat : .Name = TblNameA
                    ' This column list must stay identical to the one in the new-file path, so
                    ' that a TABLE1 created in either case has the same 169 columns in the same
                    ' order.
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
                    .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)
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
                    .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
                    .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
                    .Columns.Append("BTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                    .Columns.Append("BTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                    .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 4)
                    .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                    .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                    .Columns.Append("CCDE", ADOX.DataTypeEnum.adVarWChar, 17)
                    .Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
                    .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
                    .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 4)
                    .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
                    .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
                    .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                    .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                    .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
                    .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UPOTR", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("UPUDR", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                    .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                    .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
                    .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
                    .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ11", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT11", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ12", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT12", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ13", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT13", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ14", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT14", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ15", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT15", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ16", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT16", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ17", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT17", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ18", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT18", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ19", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT19", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("BQ20", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 20)
                    .Columns.Append("DT20", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
                    .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14) 'INSERT or DELETE 1ST-QTY 
                    .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
                    .Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5)
                    .Columns.Append("OTQTY", ADOX.DataTypeEnum.adDouble, 7)
                    Dim n As Integer
                    ' The nullable rule is the same as for a new file: every column accepts nulls.
                    For n = 0 To tbl.Columns.Count - 1 : .Columns(n).Attributes = ADOX.ColumnAttributesEnum.adColNullable : Next n
                    ' The same six indexes, including the two-column FCTY index and the BRCN
                    ' marker, are built so that a later call sees this table as current and leaves
                    ' its indexes alone.
                    indx0 = New ADOX.Index : With indx0 : .Name = "ITMREC" : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx0)
                    indx1 = New ADOX.Index : With indx1 : .Name = "NBR" : .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx1)
                    indx2 = New ADOX.Index : With indx2 : .Name = "OURNBR" : .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx2)
                    indx3 = New ADOX.Index : With indx3 : .Name = "CSREC" : .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx3)
                    indx4 = New ADOX.Index : With indx4 : .Name = "FCTY" : .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar) : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx4)
                    indx5 = New ADOX.Index : With indx5 : .Name = "BRCN" : .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar) : End With : tbl.Indexes.Append(indx5)
                End With : Cat.Tables.Append(tbl)
            End If
            ' The connection to close depends on which object holds it. When TABLE1 was found, the
            ' catalog opened its own connection from the string, reached through the cast;
            ' otherwise the catalog was switched to CatConn, which is closed directly.
            If DD = "HAVETABLE" Then
                CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Else
                CatConn.Close()
            End If
            ' Both references are dropped so the next call starts from newly created catalog and
            ' connection objects.
            CatConn = Nothing : Cat = Nothing

        End If
    End Sub
End Module
