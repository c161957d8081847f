' Makes sure the password-protected Jet database PIRECORD.MDB under MaShipDir exists and holds a
' PIRECORD table with the full 216-column layout and four lookup indexes. It creates the file with
' ADOX when it is missing, then tries to append a freshly built table definition. If the append
' fails with one particular error code, it treats the table as already present, counts its fields
' through a separate ADO connection, and brings a 213- or 215-field table up to the current
' layout, adding the indexes if the table has none. All state lives in module-level variables
' (ExpTableStru, strConn, Cat, CatConn, tbl, Conn10, Rs10, Mdb10, SqlString10, DD, AA), and
' MaShipDir and PSWD must be set before the call.
Partial Module MaShipping
    Public Sub MaPiRcFile()
        ' MaShipDir is concatenated directly, so it must already end with a path separator for the
        ' file name to land inside that folder.
        ExpTableStru.DbsName = MaShipDir + "PIRECORD.MDB"
        ExpTableStru.TblName = "PIRECORD"
        ' Dir finds no matching file only when the database has not been created yet, so this
        ' block runs on first use and is skipped on every later call.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password goes into the connection string given to Catalog.Create, so the new
            ' file is protected with PSWD from the moment it exists; every later open must supply
            ' the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ExpTableStru.DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' Closing the connection that Create opened releases the new file before it is
            ' reopened below; the catalog is then discarded so a fresh one can be bound to its own
            ' connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ExpTableStru.DbsName + ";"
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        ' The database is opened through an explicit ADODB.Connection carrying the password, and
        ' this connection, not strConn, is what the catalog uses for all the schema work that
        ' follows.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + ExpTableStru.DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        ' Binding the connection to the catalog is what lets Cat.Tables.Append and the
        ' Cat.Tables("PIRECORD") lookups act on this file.
        Cat.ActiveConnection = CatConn
        ' From here to the end of the Sub, any runtime error is suppressed and execution moves to
        ' the next line; the only error that is examined is the one left in Err after the table
        ' append.
        On Error Resume Next
        ' The table object is built entirely in memory; nothing reaches the database until
        ' Cat.Tables.Append runs after the With block.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Columns are appended in the order they will have in the table, 216 in all. The last
            ' three (BATCH, ACODR, INSUR) are the ones the upgrade branch below adds to older
            ' tables, so any column added here must also be handled there.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("DATE", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CUSTOMER", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("TLE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ADDRESS", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TERMS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HEAD", ADOX.DataTypeEnum.adVarWChar, 80)
            ' For adDouble columns the size argument is passed but does not limit precision; only
            ' the adVarWChar sizes cap the stored text length.
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' These four columns are real Jet dates, unlike DATE, SHDT and INDT, which are stored
            ' as text.
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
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
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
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
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPN1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDE1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDEA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("FOBI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHPRT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TRSPT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESTN", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("LCID", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LCOPDT", ADOX.DataTypeEnum.adVarWChar, 51)
            .Columns.Append("LCBK", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LIDMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INT11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKGS1", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKINV", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTINV", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKNOS", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("LCNO", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("BCTRM", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BCTM1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BCTM2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            ' Every column is marked nullable so a row can be inserted with any subset of fields
            ' filled. The loop uses tbl.Columns.Count, so columns added above are covered
            ' automatically.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next I
            ' Each Indexes.Append call names the index after its single column and creates a
            ' default, non-unique index, so duplicate PINUMBER or ODRNBR values are allowed.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")
        End With
        ' When the table does not exist yet, this append writes the whole definition, columns and
        ' indexes, to the database in one step, and the Else branch only releases objects.
        Cat.Tables.Append(tbl)
        ' The upgrade path runs only for this exact error code. Any other failure, including one
        ' raised while building the columns, falls into the Else branch and is silently dropped.
        If Err.Number = -2147217857 Then
            ' A second, late-bound connection is opened only to read the existing table's field
            ' count; the catalog's own connection stays open for the schema changes below.
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")
            ' Mdb10 ends in a semicolon so that the concatenation on the next line yields "Data
            ' Source=…PIRECORD.MDB;Jet OLEDB:Database Password=…;" without a separator in the
            ' literal.
            Mdb10 = MaShipDir + "PIRECORD.MDB;"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb10 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs10.CursorLocation = 2
            SqlString10 = "PIRECORD"
            ' The numeric arguments are ADO cursor, lock and command option constants passed as
            ' plain integers because the objects are late-bound. Opening the table by name gives a
            ' recordset whose Fields.Count equals the table's column count.
            Rs10.Open(SqlString10, Conn10, 1, 3, &H200)
            ' DD holds the existing column count. Only 213 and 215 lead to changes; a table of 216
            ' columns or any other count is left as it is.
            DD = Rs10.Fields.Count
            ' The recordset and connection are closed before any column is altered, so this
            ' reading connection does not hold the table open during the catalog changes.
            Rs10.Close()
            Conn10.Close()
            ' 213 fields is the layout without the last three columns: appending BATCH, ACODR and
            ' INSUR gives 213 + 3 = 216, which matches the full definition above.
            If DD = 213 Then
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Setting "Allow Zero Length" to -1 (True) lets empty strings be stored in the new
                ' text column. The same property is also set on the INSUR double column, where
                ' Jet's handling of it depends on the provider.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            ElseIf DD = 215 Then
                ' 215 fields is the layout with ACODR and INSUR already present. Both are deleted,
                ' which discards any data they held, and the three columns are then appended so
                ' the table ends as 215 − 2 + 3 = 216. If BATCH already exists, its append fails
                ' under Resume Next and the count stays at 215.
                Cat.Tables("PIRECORD").Columns.Delete("ACODR")
                Cat.Tables("PIRECORD").Columns.Delete("INSUR")
                ' Appending BATCH before ACODR and INSUR puts the three columns in the same order
                ' as the fresh definition above.
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' Indexes are checked separately from columns, so an existing table of any field count
            ' receives the four indexes when it has none.
            AA = Cat.Tables("PIRECORD").Indexes.Count
            ' Only a table with no indexes at all gets them. A table that already has some indexes
            ' is left alone, even if one of these four is among those missing.
            If AA = 0 Then
                Cat.Tables("PIRECORD").Indexes.Append("PINUMBER", "PINUMBER")
                Cat.Tables("PIRECORD").Indexes.Append("ODRNBR", "ODRNBR")
                Cat.Tables("PIRECORD").Indexes.Append("TLE", "TLE")
                Cat.Tables("PIRECORD").Indexes.Append("ODRDTE", "ODRDTE")
            End If
            ' Releasing the table and catalog and closing CatConn ends this call's hold on the
            ' file, so the next call can reopen it from scratch.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached after a successful create or after any other error from the append; either
            ' way only the objects are released, and no error is passed back to the caller.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
