' Recreates, for the packing list in PKNO, a password-protected Jet database in a fixed shipping
' folder and defines one wide table in it, named after PKNO. The sub works only through shared
' module fields. It reads PKNO and PSWD, fills DbsName, TblName and strConn, and uses Cat, CatConn
' and tbl as working objects, which are released in both branches at the end. The steps run in a
' fixed order: the file is created through one catalog connection, reopened through a second
' connection, and the table is defined in memory. One Tables.Append then writes the table,
' followed by cleanup and a branch on Err.Number.
Imports System.IO
Imports ADOX
Imports System.Math
Imports ADODB

Partial Module ExpTableStru
    ''' <summary>
    ''' Rebuilds the local database for the current PKNO: it deletes any existing file, creates an
    ''' empty password-protected Jet file, and adds one wide table. FirstOPenFile is called unless
    ''' the table append reports the error checked below.
    ''' </summary>
    Sub CnComeinPkFilePiCacul()
        ' PKNO must be set before this is called, and it must be valid as a file name. For
        ' example, PKNO "A123" gives C:\JALMETRO\SHIPPING\PKG-FILE\A123.MDB and a table also named
        ' A123. The folder must already exist, or Create throws.
        DbsName = "C:\JALMETRO\SHIPPING\PKG-FILE\" & PKNO & ".MDB"
        ' The table name and the file base name are the same string, so a PKNO that is legal as a
        ' file name but not as a Jet table name makes only the table step fail.
        TblName = PKNO
        ' Dir returns an empty string when the file does not exist. Both branches create a new
        ' file, so any earlier data for this packing list is always lost.
        If Trim(Dir(DbsName)) = "" Then
            ' The password in this string becomes the file's database password at creation. The
            ' open further down must pass the same PSWD, or it cannot read the file.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its connection open on the new file. Closing it here ends that
            ' session before the file is opened again below. ActiveConnection is typed as Object,
            ' so the CType is needed to reach Close.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' Catalog.Create cannot create over an existing file, so the old one is deleted first.
            ' If the file is open or locked, Kill throws, because no error handler is active yet.
            Kill(DbsName)
            ' This string and the creation steps repeat the other branch exactly. A change to the
            ' provider or password has to be made in both branches and in the Open call further
            ' down.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        '==============================
        Cat = New ADOX.Catalog
        ' A separate connection is opened on the new file rather than reusing the one from Create.
        ' CatConn is a module field, and it is closed in both branches at the end.
        CatConn = New ADODB.Connection
        ' The empty user ID and password are the ordinary Jet logon. The database password goes in
        ' through the connection string, and -1 leaves the open options unspecified. This call
        ' runs before On Error Resume Next, so a failure here throws out of the sub with no table
        ' created.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        ' Binding the catalog to this connection makes the Tables.Append below write into this
        ' file.
        Cat.ActiveConnection = CatConn
        '====================PI
        On Error Resume Next
        ' A new Table object is built on each call, so columns from an earlier run never carry
        ' over. From this point on, a failed column append does not stop the sub.
        tbl = New Table
        With tbl
            ' Setting ParentCatalog ties the table to Cat before any column is added.
            .ParentCatalog = Cat
            .Name = TblName
            ' 202 is the ADO code for adVarWChar, a variable-length Unicode text column. The third
            ' argument is its maximum length in characters.
            .Columns.Append("PINUMBER", 202, 14)
            ' For text columns the third argument is a maximum length. The file is rebuilt on
            ' every call, so a length or column change here applies to the next packing list with
            ' no migration.
            .Columns.Append("ODRNBR", 202, 14)
            .Columns.Append("CSODR", 202, 14)
            ' DATE is stored as 20-character text, not as a date. The same is true of SHDT and
            ' INDT, so these compare and sort as strings.
            .Columns.Append("DATE", 202, 20)
            .Columns.Append("CUSTOMER", 202, 60)
            .Columns.Append("LCCSTM", 202, 60)
            .Columns.Append("TLE", 202, 14)
            .Columns.Append("ADDRESS", 202, 60)
            .Columns.Append("LCADA", 202, 60)
            .Columns.Append("CITY", 202, 60)
            .Columns.Append("LCADB", 202, 60)
            .Columns.Append("COUNTRY", 202, 14)
            .Columns.Append("TERMS", 202, 30)
            .Columns.Append("PTERM", 202, 30)
            .Columns.Append("HEAD", 202, 80)
            ' For Double columns the size argument does not limit the digits. The column keeps
            ' double precision whatever number is passed, so 7, 9, 11 and 8 below behave alike.
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", 202, 3)
            ' Several columns here and below hold a single character, for example QCAC, AM, MRP,
            ' PUMRK, SHMK and LIDMK.
            .Columns.Append("QCAC", 202, 1)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", 202, 1)
            .Columns.Append("MRP", 202, 1)
            .Columns.Append("TYPE", 202, 3)
            .Columns.Append("MAKER", 202, 15)
            .Columns.Append("KEYIN", 202, 15)
            .Columns.Append("PUMRK", 202, 1)
            .Columns.Append("SHMK", 202, 1)
            .Columns.Append("INSTK", 202, 1)
            .Columns.Append("OTMKA", 202, 1)
            .Columns.Append("OTMKB", 202, 1)
            .Columns.Append("TODRNBR", 202, 14)
            ' These four are the only real date columns in the table. ADOX.DataTypeEnum.adDate and
            ' the literal 202 used elsewhere are values of the same enum.
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)        '訂單日期
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)       '寄出日期
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)       '訂單日期
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)       '寄出日期
            ' The numbered groups differ in size. TERM, SHMK and SDMK have ten columns each. PK
            ' runs PK01 to PK20 with two-digit numbers, and OLN runs from 11 to 50.
            .Columns.Append("TERM1", 202, 80)
            .Columns.Append("TERM2", 202, 80)
            .Columns.Append("TERM3", 202, 80)
            .Columns.Append("TERM4", 202, 80)
            .Columns.Append("TERM5", 202, 80)
            .Columns.Append("TERM6", 202, 80)
            .Columns.Append("TERM7", 202, 80)
            .Columns.Append("TERM8", 202, 80)
            .Columns.Append("TERM9", 202, 80)
            .Columns.Append("TERM10", 202, 80)
            .Columns.Append("SHMK1", 202, 20)
            .Columns.Append("SHMK2", 202, 20)
            .Columns.Append("SHMK3", 202, 20)
            .Columns.Append("SHMK4", 202, 20)
            .Columns.Append("SHMK5", 202, 20)
            .Columns.Append("SHMK6", 202, 20)
            .Columns.Append("SHMK7", 202, 20)
            .Columns.Append("SHMK8", 202, 20)
            .Columns.Append("SHMK9", 202, 20)
            .Columns.Append("SHMK10", 202, 20)
            .Columns.Append("SDMK1", 202, 15)
            .Columns.Append("SDMK2", 202, 15)
            .Columns.Append("SDMK3", 202, 15)
            .Columns.Append("SDMK4", 202, 15)
            .Columns.Append("SDMK5", 202, 15)
            .Columns.Append("SDMK6", 202, 15)
            .Columns.Append("SDMK7", 202, 15)
            .Columns.Append("SDMK8", 202, 15)
            .Columns.Append("SDMK9", 202, 15)
            .Columns.Append("SDMK10", 202, 15)
            .Columns.Append("PK01", 202, 16)
            .Columns.Append("PK02", 202, 16)
            .Columns.Append("PK03", 202, 16)
            .Columns.Append("PK04", 202, 16)
            .Columns.Append("PK05", 202, 16)
            .Columns.Append("PK06", 202, 16)
            .Columns.Append("PK07", 202, 16)
            .Columns.Append("PK08", 202, 16)
            .Columns.Append("PK09", 202, 16)
            .Columns.Append("PK10", 202, 16)
            .Columns.Append("PK11", 202, 16)
            .Columns.Append("PK12", 202, 16)
            .Columns.Append("PK13", 202, 16)
            .Columns.Append("PK14", 202, 16)
            .Columns.Append("PK15", 202, 16)
            .Columns.Append("PK16", 202, 16)
            .Columns.Append("PK17", 202, 16)
            .Columns.Append("PK18", 202, 16)
            .Columns.Append("PK19", 202, 16)
            .Columns.Append("PK20", 202, 16)
            ' OLN starts at 11, not 1, so this group has 50 − 11 + 1 = 40 columns of 80 characters
            ' each.
            .Columns.Append("OLN11", 202, 80)
            .Columns.Append("OLN12", 202, 80)
            .Columns.Append("OLN13", 202, 80)
            .Columns.Append("OLN14", 202, 80)
            .Columns.Append("OLN15", 202, 80)
            .Columns.Append("OLN16", 202, 80)
            .Columns.Append("OLN17", 202, 80)
            .Columns.Append("OLN18", 202, 80)
            .Columns.Append("OLN19", 202, 80)
            .Columns.Append("OLN20", 202, 80)
            .Columns.Append("OLN21", 202, 80)
            .Columns.Append("OLN22", 202, 80)
            .Columns.Append("OLN23", 202, 80)
            .Columns.Append("OLN24", 202, 80)
            .Columns.Append("OLN25", 202, 80)
            .Columns.Append("OLN26", 202, 80)
            .Columns.Append("OLN27", 202, 80)
            .Columns.Append("OLN28", 202, 80)
            .Columns.Append("OLN29", 202, 80)
            .Columns.Append("OLN30", 202, 80)
            .Columns.Append("OLN31", 202, 80)
            .Columns.Append("OLN32", 202, 80)
            .Columns.Append("OLN33", 202, 80)
            .Columns.Append("OLN34", 202, 80)
            .Columns.Append("OLN35", 202, 80)
            .Columns.Append("OLN36", 202, 80)
            .Columns.Append("OLN37", 202, 80)
            .Columns.Append("OLN38", 202, 80)
            .Columns.Append("OLN39", 202, 80)
            .Columns.Append("OLN40", 202, 80)
            .Columns.Append("OLN41", 202, 80)
            .Columns.Append("OLN42", 202, 80)
            .Columns.Append("OLN43", 202, 80)
            .Columns.Append("OLN44", 202, 80)
            .Columns.Append("OLN45", 202, 80)
            .Columns.Append("OLN46", 202, 80)
            .Columns.Append("OLN47", 202, 80)
            .Columns.Append("OLN48", 202, 80)
            .Columns.Append("OLN49", 202, 80)
            .Columns.Append("OLN50", 202, 80)
            ' Two parallel blocks follow, one with names ending in A and one with names ending in
            ' I. Each block has four Double totals, then two sets of six text columns, and each
            ' text set is paired with six Double amounts carrying the same index. For example,
            ' OTPN3 goes with OTPNA3.
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPN1", 202, 55)
            .Columns.Append("OTPN2", 202, 55)
            .Columns.Append("OTPN3", 202, 55)
            .Columns.Append("OTPN4", 202, 55)
            .Columns.Append("OTPN5", 202, 55)
            .Columns.Append("OTPN6", 202, 55)
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDE1", 202, 55)
            .Columns.Append("OTDE2", 202, 55)
            .Columns.Append("OTDE3", 202, 55)
            .Columns.Append("OTDE4", 202, 55)
            .Columns.Append("OTDE5", 202, 55)
            .Columns.Append("OTDE6", 202, 55)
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
            .Columns.Append("OTPI1", 202, 55)
            .Columns.Append("OTPI2", 202, 55)
            .Columns.Append("OTPI3", 202, 55)
            .Columns.Append("OTPI4", 202, 55)
            .Columns.Append("OTPI5", 202, 55)
            .Columns.Append("OTPI6", 202, 55)
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDI1", 202, 55)
            .Columns.Append("OTDI2", 202, 55)
            .Columns.Append("OTDI3", 202, 55)
            .Columns.Append("OTDI4", 202, 55)
            .Columns.Append("OTDI5", 202, 55)
            .Columns.Append("OTDI6", 202, 55)
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("LSTRM", 202, 62)
            .Columns.Append("UDLR", 202, 18)
            .Columns.Append("SHDT", 202, 14)
            .Columns.Append("VESSEL", 202, 30)
            .Columns.Append("SHPRT", 202, 30)
            .Columns.Append("TRSPT", 202, 30)
            .Columns.Append("DESTN", 202, 50)
            .Columns.Append("DESA", 202, 80)
            .Columns.Append("DESB", 202, 80)
            .Columns.Append("LCID", 202, 55)
            ' LCOPDT is text with a maximum of 51 characters, not a date column.
            .Columns.Append("LCOPDT", 202, 51)
            .Columns.Append("LCBK", 202, 55)
            .Columns.Append("LIDMK", 202, 1)
            .Columns.Append("INT11", 202, 80)
            .Columns.Append("INT12", 202, 80)
            .Columns.Append("INT13", 202, 80)
            .Columns.Append("INT14", 202, 80)
            .Columns.Append("BLNBR", 202, 15)
            .Columns.Append("INDT", 202, 14)
            .Columns.Append("INNBR", 202, 14)
            .Columns.Append("PKGS1", 202, 45)
            .Columns.Append("PKGS2", 202, 45)
            .Columns.Append("PKCBC", 202, 15)
            .Columns.Append("WTCBC", 202, 3)
            .Columns.Append("PKINV", 202, 15)
            .Columns.Append("WTINV", 202, 3)
            .Columns.Append("PKNOS", 202, 40)
            .Columns.Append("LCNO", 202, 25)
            .Columns.Append("BCTRM", 202, 20)
            .Columns.Append("BCTM1", 202, 40)
            .Columns.Append("BCTM2", 202, 40)
            .Columns.Append("BATCH", 202, 2)
            .Columns.Append("ACODR", 202, 14)
            ' INSUR is the last Double column; every column after it is text.
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("WINPINO", 202, 14)
            ' Every column is made nullable so a row can be saved with most fields empty. This has
            ' to happen before Cat.Tables.Append, because the attributes are fixed once the table
            ' is in the catalog. The loop runs over all columns appended above, so new columns
            ' need no change here.
            For i As Double = 0 To tbl.Columns.Count - 1
                ' The loop index is a Double that the Columns collection takes as a numeric index.
                ' Assigning the attribute, rather than combining it, clears any other attribute
                ' bit the column had. For example, with 200 columns the loop sets indexes 0 to
                ' 199.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        ' The column definitions and nullable flags exist only in memory until this call writes
        ' the whole table to the file at once.
        Cat.Tables.Append(tbl)
        ' Only this error number skips the next screen. Any other result, including no error or a
        ' different failure in the appends above, goes to the Else branch and calls FirstOPenFile.
        If Err.Number = -2147217857 Then
            'Table已存在TABLE已存在
            tbl = Nothing
            ' Err is not cleared in either branch, so after the sub returns, the caller can still
            ' read the error number left by the append.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            ' Closing CatConn before FirstOPenFile runs ends this sub's session on the new file,
            ' so that screen is not sharing it.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' The catalog objects are released before the next screen is opened.
            Call FirstOPenFile()
        End If
        '==============================
    End Sub
End Module
