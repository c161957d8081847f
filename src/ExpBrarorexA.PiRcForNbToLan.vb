' Makes sure the Jet database PIRECORD.MDB in the OPERATE folder under LanDir exists and holds a
' PIRECORD table with the current column layout. If the file is missing it is created empty with
' the shared password. The code then opens an ADOX catalog over an ADODB connection and tries to
' append a freshly defined table. If that append fails because the table already exists, it reads
' the live field count, adds or rebuilds the trailing columns, and restores the indexes if there
' are none. Otherwise it releases the catalog and calls FirstOPenFile. All state lives in
' module-level variables shared with the rest of ExpBrarorexA, and the file must exist before the
' catalog connection is opened.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX

Partial Module ExpBrarorexA

#Region "PACK IMPORT RECORD FROM PI TO LOAN"

    ''' <summary>
    ''' LanDir is joined directly to "OPERATE\PIRECORD.MDB", so it must already end with a path
    ''' separator. PSWD must hold the database password before this is called, because every
    ''' connection string here embeds it.
    ''' </summary>
    Public Sub PiRcForNbToLan()

        ' DbsName and TblName are module-level, so their values stay set after this sub returns
        ' and other code in the module can see them.
        DbsName = LanDir & "OPERATE\PIRECORD.MDB"
        TblName = "PIRECORD"

        ' Dir returns an empty string when no file matches, so the database is created only on the
        ' first run. An existing file, with whatever data it holds, is left in place.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            ' The same provider and password are used here as for the later connections, so the
            ' file created now can be reopened by them.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                   "Data Source=" & DbsName & ";" & _
                                   "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create writes a new, empty Jet database file. The catalog is released right
            ' after so the file is not held open when it is reopened below.
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' The catalog gets its own explicit ADODB connection rather than a connection string, so
        ' CatConn can be closed directly in either outcome at the end.
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn

        ' From here on, errors do not stop the sub. The branch below depends on reading Err after
        ' Cat.Tables.Append. Failures in any other statement, including the upgrade steps, pass
        ' without notice.
        On Error Resume Next

        tbl = New ADOX.Table

        With tbl

            ' The table is bound to the catalog before its columns are defined, so the Jet
            ' provider's column properties can be reached when they are set.
            .ParentCatalog = Cat
            .Name = TblName

            ' The table has 216 columns, appended in this order. The repair branch identifies
            ' older layouts only by how many fields the table has. Adding, removing or reordering
            ' columns here means the counts checked there must be revised to match.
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
            ' These four columns are real date types, unlike DATE above, which is stored as text
            ' of up to 20 characters.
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
            ' BATCH, ACODR and INSUR are the last three columns. They are the only ones the repair
            ' branch adds to an existing table, so new columns belong after them and need matching
            ' repair steps.
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)

            ' tbl.Columns.Count is read after every Append above, so the loop covers all 216
            ' columns. Marking them nullable means rows can be inserted without a value for every
            ' field.
            Dim J As Integer
            For J = 0 To tbl.Columns.Count - 1
                .Columns(J).Attributes = 2 'ADOX.ColumnAttributesEnum.adColNullable
            Next J

            ' Each of these four lookup columns gets one index, named after the column. The same
            ' four are recreated in the repair branch when an existing table has no indexes.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")

        End With

        ' This single Append writes the whole table definition, with its columns and indexes, into
        ' the file. Because of Resume Next, a failure here only sets Err, which is checked next.
        Cat.Tables.Append(tbl)

        ' Any other error number, including zero for a successful append, takes the Else branch
        ' and ends in FirstOPenFile.
        If Err().Number = -2147217857 Then ' Duplicate Table's name

            ' A second, late-bound connection is opened only to count the fields of the existing
            ' table. CatConn stays open alongside it until the end of this branch.
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")

            ' Mdb10 names the same file as DbsName, so the count comes from the table the catalog
            ' is about to alter.
            Mdb10 = LanDir & "OPERATE\PIRECORD.MDB"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & ";Jet OLEDB:Database Password=" & PSWD & ";")

            Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString10 = "PIRECORD"
            ' adCmdTableDirect opens the table by name without a query. Only Fields.Count is used,
            ' so no row is read, and the recordset and connection are closed at once.
            Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            DD = Rs10.Fields.Count
            Rs10.Close()
            Conn10.Close()

            ' The counts are taken against the 216 columns defined above. At 213 fields the table
            ' lacks all three trailing columns. Appending BATCH, ACODR and INSUR brings it to 216.
            If DD = 213 Then

                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Setting "allow zero length" to -1 (True) lets an empty string be stored instead
                ' of being refused. Each new text column gets it right after being appended,
                ' because the column must exist before its provider properties can be reached.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1

            ElseIf DD = 215 Then

                ' At 215 fields, ACODR and INSUR are dropped first, which leaves 213. The same
                ' three appends as above then give 216, with BATCH, ACODR and INSUR at the end in
                ' that order. Any data in the dropped columns is lost.
                Cat.Tables("PIRECORD").Columns.Delete("ACODR")
                Cat.Tables("PIRECORD").Columns.Delete("INSUR")

                ' If a BATCH column already exists here, this Append fails without notice under
                ' Resume Next. The two appends after it still run.
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1

            End If

            ' Indexes are rebuilt only when the table has none at all. A table that holds some,
            ' but not all, of the four indexes is left as it is.
            FF1 = Cat.Tables("PIRECORD").Indexes.Count
            If FF1 = 0 Then
                Cat.Tables("PIRECORD").Indexes.Append("PINUMBER", "PINUMBER")
                Cat.Tables("PIRECORD").Indexes.Append("ODRNBR", "ODRNBR")
                Cat.Tables("PIRECORD").Indexes.Append("TLE", "TLE")
                Cat.Tables("PIRECORD").Indexes.Append("ODRDTE", "ODRDTE")
            End If

            ' Only the local table definition is released here. The existing table in the file
            ' keeps whatever structure the steps above produced.
            tbl = Nothing

            ' Closing CatConn releases the file before returning. FirstOPenFile is not called on
            ' this path, so the caller continues with the file already upgraded in place.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else 'add ok, dinh dang cau truc file thanh cong
            ' This path is reached after a new table was written to the file, or after an error
            ' other than a duplicate name. The catalog connection is closed first, so
            ' FirstOPenFile can open the file itself.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            ' FirstOPenFile runs only on this branch, never after an existing table was repaired.
            FirstOPenFile()

        End If

    End Sub

#End Region


End Module
