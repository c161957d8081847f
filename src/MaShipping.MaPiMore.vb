' Makes sure the password-protected Jet database PIMORE.MDB in the shipping directory holds a
' PIRECORD table with the current 216-column layout. It creates the file when it is absent, then
' tries to create the full table, and widens older stored tables in place. All paths, catalogs,
' connections and table objects live in shared members of ProSinMdl01 and ExpTableStru rather than
' locals. The routine releases them before it returns. After the table append, Err.Number decides
' the path: one specific code leads to counting the stored table's fields and adding BATCH, ACODR
' and INSUR to layouts of 213, 214 or 215 fields, while any other outcome only cleans up.
Option Strict Off
Option Explicit On
Partial Module MaShipping
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are ProSinMdl01.MaShipDir and PSWD, and
    ''' every result is a side effect on the database file or on shared objects.
    ''' </summary>
    Public Sub MaPiMore()
        Dim NA As Integer
        ' MaShipDir is joined directly to the file name, so it must already end with a path
        ' separator.
        ExpTableStru.DbsName = ProSinMdl01.MaShipDir & "PIMORE.MDB"
        ExpTableStru.TblName = "PIRECORD"
        ' Dir$ returns an empty string when no file matches, so the database is created only when
        ' PIMORE.MDB does not yet exist.
        If Trim(Dir$(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' The password in this string becomes the password of the new database, and every
            ' later connection in this routine supplies the same PSWD.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ' Create writes an empty MDB file. The catalog is then released, so that a fresh
            ' catalog can be bound to a real connection below.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ProSinMdl01.Cat = Nothing
        End If
        '*
        '* Create the Table
        '*
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ' CatConn is the connection used for every schema change below and also for the 215-field
        ' data copy.
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Binding the catalog to an open connection makes its Tables operations act directly on
        ' the file.
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        ' Resume Next stays in effect until the end of the sub. A failing statement anywhere
        ' below, in the column list, the append or the upgrade branches, is skipped rather than
        ' stopping the routine.
        On Error Resume Next
        ' A new Table object is built on every call. Nothing reaches the file until it is appended
        ' to the catalog.
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            ' The columns up to BCTM2 number 213. The upgrade branches treat a stored table of
            ' that width as one lacking the last three columns appended after them.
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

            ' With these three the new table has 216 columns, in the order that the upgrade
            ' branches reproduce on older tables.
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)

            ' At this point Count is 216. Each column's Attributes is replaced by exactly
            ' adColNullable, so every field may be left null.
            For NA = 0 To ProSinMdl01.tbl.Columns.Count - 1
                .Columns(NA).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next NA
            ' The index object is held in ExpTableStru.indx0 and is attached only to this newly
            ' defined table.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "PIMORE"
                ' The index key is PINUMBER followed by BATCH. No Unique or PrimaryKey property is
                ' set, so the ADOX defaults for those apply.
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ' Adding the index before the table joins the catalog means it is created together
            ' with the table. Neither upgrade branch adds it to an existing table.
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx0)
        End With
        ' This single append writes the table, its columns and its index to the file. Any error
        ' here is not raised but left in Err for the check below.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Err.Number holds the most recent error since Resume Next took effect, which could come
        ' from any earlier statement in the With block, not only from the append.
        If Err.Number = -2147217857 Then
            ' A separate late-bound connection and recordset are used only to read how many fields
            ' the stored PIRECORD table has.
            ProSinMdl01.Conn10 = CreateObject("ADODB.Connection")
            ProSinMdl01.Rs10 = CreateObject("ADODB.Recordset")
            ' The trailing semicolon here ends the Data Source part of the connection string built
            ' on the next line.
            ProSinMdl01.Mdb10 = ProSinMdl01.MaShipDir & "PIMORE.MDB;"

            ProSinMdl01.Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb10 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")

            ' 2 is ADO's server-side cursor location.
            ProSinMdl01.Rs10.CursorLocation = 2
            ProSinMdl01.SqlString10 = "PIRECORD"
            ' The numeric arguments are the keyset cursor, optimistic lock and table-direct
            ' command values. The reopen in the 215-field branch spells out the same options with
            ' named constants.
            ProSinMdl01.Rs10.Open(ProSinMdl01.SqlString10, ProSinMdl01.Conn10, 1, 3, 512)

            ' Example: a table made before BATCH, ACODR and INSUR existed reports 213 here, while
            ' one created by the full definition above reports 216.
            ProSinMdl01.DD = ProSinMdl01.Rs10.Fields.Count
            ' The count is taken and this second connection closed before the catalog starts
            ' altering the table.
            ProSinMdl01.Rs10.Close()
            ProSinMdl01.Conn10.Close()

            ' Example: 213 fields plus the three appended columns gives 216, matching a new table.
            ' A 214-field table goes through the same three appends.
            If ProSinMdl01.DD = 213 Or ProSinMdl01.DD = 214 Then     'Old PIMORE 
                ' Columns appended through the catalog land at the end of the stored table, after
                ' every existing field.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' -1 is the COM value of True. It lets the new text column accept empty strings as
                ' well as nulls.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1

            ElseIf ProSinMdl01.DD = 215 Then
                ' A 215-field table is taken to hold ACODR and INSUR but no BATCH. Both are
                ' renamed and appended again after BATCH, so the column order matches a newly
                ' created table. Their values are copied back before the renamed columns are dropped.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("ACODR").Name = "ACODRX"
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("INSUR").Name = "INSURX"
                ' BATCH is appended before the re-created ACODR and INSUR, so the three end up in
                ' the same relative order as in a newly created table.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                ProSinMdl01.Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ' The recordset object closed above is reopened on CatConn, the connection the
                ' catalog used to change the table. SqlString10 still names PIRECORD.
                ProSinMdl01.Rs10.Open(ProSinMdl01.SqlString10, ProSinMdl01.CatConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' If the open failed under Resume Next, the recordset stays closed and the loop is
                ' skipped. AndAlso keeps EOF from being read on a closed recordset.
                Do While ProSinMdl01.Rs10.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not ProSinMdl01.Rs10.EOF
                    ' Each row's old values move from the renamed columns into the new ones. The
                    ' row is written before the recordset moves on.
                    ProSinMdl01.Rs10.Fields("ACODR").Value = ProSinMdl01.Rs10.Fields("ACODRX").Value
                    ProSinMdl01.Rs10.Fields("INSUR").Value = ProSinMdl01.Rs10.Fields("INSURX").Value
                    ProSinMdl01.Rs10.Update()
                    ProSinMdl01.Rs10.MoveNext()
                Loop
                ProSinMdl01.Rs10.Close()
                ' Example: 215 fields stay 215 after the renames, grow to 218 with the three
                ' appends, and drop back to 216 once these two columns are deleted.
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("ACODRX")
                ProSinMdl01.Cat.Tables("PIRECORD").Columns.Delete("INSURX")
            End If
            ' The 213/214 and 215 paths, and a stored table of any other width, all release the
            ' table object, the catalog connection and the catalog here.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ' This branch runs after a successful append or after any other error code. It
            ' releases the same shared objects without inspecting the stored table.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        End If
    End Sub
End Module
