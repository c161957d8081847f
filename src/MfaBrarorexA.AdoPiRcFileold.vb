Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Word = Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices.Marshal
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.IO

Partial Module MfaBrarorexA
    ''' <summary>
    ''' Opens PIRECORD.MDB in OperDir with PSWD, creating the file first if it is missing. It then
    ''' either creates the PIRECORD table with its full column list, or, when the table exists, adds
    ''' the newer column groups and drops PK01 through PK20.
    ''' </summary>
    Sub AdoPiRcFileold()
        Dim Kn As Double

        ' OperDir must already end with a path separator. For example, "C:\EXP\" gives
        ' "C:\EXP\PIRECORD.MDB". Without the trailing backslash, the file name would run into the
        ' folder name.
        ExpTableStru.DbsName = OperDir & "PIRECORD.MDB"
        ExpTableStru.TblName = "PIRECORD"

        ' Dir returns an empty string when no file matches, so a new database is created only when
        ' PIRECORD.MDB is absent. An existing file is never overwritten.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then

            ' The password placed in the connection string at creation becomes the database
            ' password. The Open below uses the same PSWD, so the two must match or the Open
            ' fails. The Jet 4.0 OLE DB provider exists only as 32-bit, so the process must run as
            ' x86.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If

        ' The catalog works through an explicitly opened ADODB connection. All schema changes
        ' below go to this one file until CatConn is closed.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on every failing statement is skipped without notice. A column append,
        ' property set or column delete that fails leaves the routine running. Errors before this
        ' line still reach the caller, such as a wrong PSWD or an unreadable file at the Open
        ' above.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' ParentCatalog is set before any column is appended. This ties the table to the open
            ' Jet catalog, so provider-specific column settings apply when the table is appended.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' For adVarWChar the size argument is the maximum number of characters. For example,
            ' 14 means a PINUMBER of up to 14 characters.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("DATE", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("CUSTOMER", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCCSTM", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TLE", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("ADDRESS", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCADA", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("CITY", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCADB", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERMS", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PTERM", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("HEAD", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            ' Jet stores adDouble and adDate at a fixed width, so the size argument on these
            ' columns does not set precision or digit count.
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)     '파라독스에선 float자동설정
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)     '파라독스에선 float자동설정
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)     '파라독스에선 float자동설정
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)     '파라독스에선 TEXT 자동설정
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)     '파라독스에선 float자동설정
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 3)     '파라독스에선 TEXT 자동설정
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)     '파라독스에선 DATE  자동설정
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)     '파라독스에선 DATE  자동설정
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)     '파라독스에선 DATE  자동설정
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)     '파라독스에선 DATE  자동설정
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("OTPN1", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPN2", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPN3", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPN4", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPN5", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPN6", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDE1", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDE2", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDE3", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDE4", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDE5", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDE6", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDEA1", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDEA2", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDEA3", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDEA4", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDEA5", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDEA6", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("FOBI", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("FRTI", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("ISUI", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("CIFI", ADOX.DataTypeEnum.adDouble, 11)     '파라독스에선 float자동설정
            .Columns.Append("OTPI1", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPI2", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPI3", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPI4", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPI5", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPI6", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDI1", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDI2", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDI3", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDI4", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDI5", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDI6", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9)     '파라독스에선 float자동설정
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)     '파라독스에선 TEXT 자동설정
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 50)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHPRT", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("TRSPT", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("DESTN", ADOX.DataTypeEnum.adVarWChar, 50)     '파라독스에선 TEXT 자동설정
            .Columns.Append("DESA", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("DESB", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCID", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCOPDT", ADOX.DataTypeEnum.adVarWChar, 51)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCBK", ADOX.DataTypeEnum.adVarWChar, 55)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LIDMK", ADOX.DataTypeEnum.adVarWChar, 1)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INT11", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INT12", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INT13", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INT14", ADOX.DataTypeEnum.adVarWChar, 80)     '파라독스에선 TEXT 자동설정
            .Columns.Append("BLNBR", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INNBR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PKGS1", ADOX.DataTypeEnum.adVarWChar, 45)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PKGS2", ADOX.DataTypeEnum.adVarWChar, 45)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PKCBC", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("WTCBC", ADOX.DataTypeEnum.adVarWChar, 3)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PKINV", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("WTINV", ADOX.DataTypeEnum.adVarWChar, 3)     '파라독스에선 TEXT 자동설정
            .Columns.Append("PKNOS", ADOX.DataTypeEnum.adVarWChar, 40)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCNO", ADOX.DataTypeEnum.adVarWChar, 25)     '파라독스에선 TEXT 자동설정
            .Columns.Append("BCTRM", ADOX.DataTypeEnum.adVarWChar, 20)     '파라독스에선 TEXT 자동설정
            .Columns.Append("BCTM1", ADOX.DataTypeEnum.adVarWChar, 40)     '파라독스에선 TEXT 자동설정
            .Columns.Append("BCTM2", ADOX.DataTypeEnum.adVarWChar, 40)     '파라독스에선 TEXT 자동설정
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)     '파라독스에선 TEXT 자동설정
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)     '파라독스에선 float자동설정
            .Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)     '파라독스에선 TEXT 자동설정
            .Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)     '파라독스에선 TEXT 자동설정
            .Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)     '파라독스에선 TEXT 자동설정
            .Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)     '파라독스에선 float자동설정
            .Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)     '파라독스에선 float자동설정
            .Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)     '파라독스에선 TEXT 자동설정
            .Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)     '파라독스에선 DATE  자동설정

            ' This must run after the last Columns.Append so every column, including ones added
            ' later, is marked nullable. That lets a row be inserted with only some fields filled.
            ' The loop index runs from 0 to Count - 1. For example, with 205 columns it runs 0 to
            ' 204.
            For Kn = 0 To tbl.Columns.Count - 1 Step 1
                .Columns.Item(Kn).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each call builds an index named after its column. No Unique or PrimaryKey flag is
            ' set, so duplicate PINUMBER or ODRNBR values are not prevented by these indexes.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")

        End With

        ' The whole table, with its columns and indexes, is created in this one call. If a table
        ' of that name already exists, nothing in tbl is applied.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Err is cleared just before Tables.Append, so Err.Number holds only its error. This one
        ' error number is taken to mean the table already exists, and only then is the existing
        ' table upgraded in place.
        If Err.Number = -2147217857 Then '중복 칼럼 존재시
            ' The unused table definition is discarded. From here on, all work is done on the
            ' table already in the file.
            tbl = Nothing
            ' AA1 and DD1 serve only as "HAVE" flags. Each is cleared before a scan so a result
            ' from an earlier check does not carry over.
            AA1 = ""
            ' Each upgrade group is detected by one marker column only (ADDR2, CMISPCNT,
            ' INSPECTER, PK01). If the marker is present, the rest of its group is assumed present
            ' too and is not checked. The table name here is a literal, so it must stay equal to
            ' ExpTableStru.TblName.
            For Kn = 0 To Cat.Tables("PIRECORD").Columns.Count - 1 Step 1
                If Cat.Tables("PIRECORD").Columns.Item(Kn).Name = "ADDR2" Then AA1 = "HAVE"
            Next
            ' Any column added in this upgrade section must also appear in the full column list
            ' above. Then a newly created file and an upgraded one end with the same columns.
            If AA1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
                ' A value of -1 (True) lets an empty string be stored in the column rather than
                ' only Null.
                Cat.Tables("PIRECORD").Columns.Item("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns.Item("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""
            DD1 = ""
            For Kn = 0 To Cat.Tables("PIRECORD").Columns.Count - 1 Step 1
                If Cat.Tables("PIRECORD").Columns.Item(Kn).Name = "CMISPCNT" Then DD1 = "HAVE"
            Next
            ' CMISPCNT and CMISAMT are added together, based only on whether CMISPCNT exists.
            If DD1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)
                Cat.Tables("PIRECORD").Columns.Item("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("PIRECORD").Columns.Item("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            DD1 = ""
            DD1 = ""
            For Kn = 0 To Cat.Tables("PIRECORD").Columns.Count - 1 Step 1
                If Cat.Tables("PIRECORD").Columns.Item(Kn).Name = "INSPECTER" Then DD1 = "HAVE"
            Next
            ' INSPECTER, SHIPPING and SHIPOUTDATE are added together, based only on whether
            ' INSPECTER exists.
            If DD1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns.Item("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns.Item("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("PIRECORD").Columns.Item("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            DD1 = ""
            AA1 = ""
            For Kn = 0 To Cat.Tables("PIRECORD").Columns.Count - 1 Step 1
                If Cat.Tables("PIRECORD").Columns.Item(Kn).Name = "PK01" Then AA1 = "HAVE"
            Next
            ' This drops PK01 through PK20 and all data in them. It assumes all twenty exist
            ' whenever PK01 does. If one is missing, its Delete fails and is skipped, and the rest
            ' are still deleted.
            If AA1 = "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Delete("PK01")
                Cat.Tables("PIRECORD").Columns.Delete("PK02")
                Cat.Tables("PIRECORD").Columns.Delete("PK03")
                Cat.Tables("PIRECORD").Columns.Delete("PK04")
                Cat.Tables("PIRECORD").Columns.Delete("PK05")
                Cat.Tables("PIRECORD").Columns.Delete("PK06")
                Cat.Tables("PIRECORD").Columns.Delete("PK07")
                Cat.Tables("PIRECORD").Columns.Delete("PK08")
                Cat.Tables("PIRECORD").Columns.Delete("PK09")
                Cat.Tables("PIRECORD").Columns.Delete("PK10")
                Cat.Tables("PIRECORD").Columns.Delete("PK11")
                Cat.Tables("PIRECORD").Columns.Delete("PK12")
                Cat.Tables("PIRECORD").Columns.Delete("PK13")
                Cat.Tables("PIRECORD").Columns.Delete("PK14")
                Cat.Tables("PIRECORD").Columns.Delete("PK15")
                Cat.Tables("PIRECORD").Columns.Delete("PK16")
                Cat.Tables("PIRECORD").Columns.Delete("PK17")
                Cat.Tables("PIRECORD").Columns.Delete("PK18")
                Cat.Tables("PIRECORD").Columns.Delete("PK19")
                Cat.Tables("PIRECORD").Columns.Delete("PK20")
            End If

            AA1 = ""
            ' The connection is closed on both paths, so the routine does not keep the database
            ' file open after it ends.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            ' This branch runs when the append worked, leaving a fresh table with the full column
            ' list and indexes. It also runs when any other error occurred. That error is passed
            ' to the caller once the connection is closed.
            tbl = Nothing
            Dim AppendErr As Exception = Nothing
            If Err.Number <> 0 Then AppendErr = Err.GetException()
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            On Error GoTo 0
            If AppendErr IsNot Nothing Then Throw AppendErr
        End If
    End Sub
End Module
