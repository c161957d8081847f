' Creates the password-protected Jet database ENRECORD.MDB in the operating folder if the file is
' missing, then defines the ENRECORD table in it through ADOX. The table gets text, double and
' date columns, all set to allow nulls, plus four single-column indexes. The routine works through
' shared variables (DbsName, TblName, strConn, Cat, CatConn, tbl) and the password in PSWD. The
' table is appended under On Error Resume Next, and the error left afterwards decides what happens
' next. The code treated as an existing table ends quietly, and any other nonzero error is
' re-raised to the caller. Only a run with no error goes on to FirstOPenFile, so that call happens
' only when this routine has just built the table.
Option Strict Off
Option Explicit On
Imports ADODB
Imports ADOX
Imports ADOX.DataTypeEnum
Imports ADOX.ColumnAttributesEnum
Imports VB = Microsoft.VisualBasic

Partial Module ExpTableStru



    Sub AdoEnRcFile()

        ' OperDir is joined to the file name with no separator added, so it must already end in a
        ' path separator. DbsName and TblName are shared variables and keep these values after the
        ' call returns.
        DbsName = OperDir & "ENRECORD.MDB"
        TblName = "ENRECORD"
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when the file is absent. An existing file is reused as is, whatever tables it
        ' already holds.
        If Trim(Dir(DbsName)) = "" Then                         '檢查資料庫是否存在
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                 "Data Source=" & DbsName & _
                 ";Jet OLEDB:Database Password="
            ' The password goes into the creation string, so Catalog.Create makes it the new
            ' database's password. The connection opened below uses the same PSWD, so the two must
            ' agree or that open fails.
            strConn = strConn & PSWD & ";"
            Cat = New Catalog
            ' Create both makes the .MDB file and binds Cat to it. Cat is released right after,
            ' because a fresh Catalog is attached below through an explicit Connection whether or
            ' not the file was just made.
            Cat.Create(strConn)                                 '建立資料庫
            Cat = Nothing
        End If

        ' Loop index for the pass that makes every column nullable; it is used directly as the
        ' Columns.Item index.
        Dim I As Double


        Cat = New Catalog

        CatConn = New Connection
        ' This open runs before On Error Resume Next. A wrong password or an unreachable file
        ' therefore raises straight to the caller instead of being recorded in Err.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                     "data source=" & DbsName & _
                     ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection is what lets Tables.Append below write the
        ' table definition into this particular database.
        Cat.ActiveConnection = CatConn

        ' From here on, failures are recorded in Err and execution carries on. Whether the routine
        ' succeeded is decided only after the table is appended.
        On Error Resume Next

        ' The Table is built in memory first; nothing reaches the database until
        ' Cat.Tables.Append. Columns and indexes can therefore be added or changed freely above
        ' that call.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat                                  '定義資料表所屬資料庫
            .Name = TblName                                        '定義資料表名稱


            ''  EXPMR=======
            .Columns.Append("PINUMBER", adVarWChar, 14)           '定義欄位名稱
            ' adVarWChar columns are variable-length Unicode text, and the size argument is their
            ' maximum number of characters. Values written later must fit these widths, e.g. at
            ' most 14 characters for ODRNBR.
            .Columns.Append("ODRNBR", adVarWChar, 14)           '定義欄位名稱
            .Columns.Append("CSODR", adVarWChar, 14)           '定義欄位名稱
            .Columns.Append("DATE", adVarWChar, 20)           '定義欄位名稱

            .Columns.Append("CUSTOMER", adVarWChar, 60)          '定義欄位名稱
            .Columns.Append("LCCSTM", adVarWChar, 60)          '定義欄位名稱

            .Columns.Append("TLE", adVarWChar, 14)          '定義欄位名稱
            .Columns.Append("ADDRESS", adVarWChar, 60)          '定義欄位名稱
            .Columns.Append("LCADA", adVarWChar, 60)          '定義欄位名稱
            .Columns.Append("CITY", adVarWChar, 60)          '定義欄位名稱
            .Columns.Append("LCADB", adVarWChar, 60)          '定義欄位名稱

            .Columns.Append("COUNTRY", adVarWChar, 14)          '定義欄位名稱
            .Columns.Append("TERMS", adVarWChar, 30)          '定義欄位名稱
            .Columns.Append("PTERM", adVarWChar, 30)          '定義欄位名稱

            .Columns.Append("HEAD", adVarWChar, 80)          '定義欄位名稱


            ' RATE, QRAT, QPFT and FREIGHT, like the other adDouble columns further down, hold
            ' double-precision floating-point numbers rather than text.
            .Columns.Append("RATE", adDouble, 7)          '定義欄位名稱
            .Columns.Append("QRAT", adDouble, 7)          '定義欄位名稱
            .Columns.Append("QPFT", adDouble, 7)          '定義欄位名稱
            .Columns.Append("QDLR", adVarWChar, 3)          '定義欄位名稱
            .Columns.Append("QCAC", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("FREIGHT", adDouble, 7)          '定義欄位名稱
            .Columns.Append("AM", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("MRP", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("TYPE", adVarWChar, 3)          '定義欄位名稱
            .Columns.Append("MAKER", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("KEYIN", adVarWChar, 15)          '定義欄位名稱

            .Columns.Append("PUMRK", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("SHMK", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("INSTK", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("OTMKA", adVarWChar, 1)          '定義欄位名稱
            .Columns.Append("OTMKB", adVarWChar, 1)          '定義欄位名稱

            .Columns.Append("TODRNBR", adVarWChar, 14)         '定義欄位名稱
            ' ODRDTE, DELDTE, NODRDTE and NDELDTE are true date columns. DATE, SHDT, INDT, INDT2
            ' and LCOPDT are plain text, so they hold whatever string is written and compare and
            ' sort as text.
            .Columns.Append("ODRDTE", adDate, 10)         '定義欄位名稱
            .Columns.Append("DELDTE", adDate, 10)         '定義欄位名稱

            .Columns.Append("NODRDTE", adDate, 10)         '定義欄位名稱
            .Columns.Append("NDELDTE", adDate, 10)         '定義欄位名稱

            ' The numbered groups (TERM1 to TERM10, SHMK1 to SHMK10, SDMK1 to SDMK10, PK01 to
            ' PK20, OLN11 to OLN50) give each record a fixed number of slots of equal width. Code
            ' that addresses them by number must stay within each group's range; for example,
            ' OLN11 through OLN50 is 40 columns, and OLN10 or OLN51 does not exist.
            .Columns.Append("TERM1", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM2", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM3", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM4", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM5", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM6", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM7", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM8", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM9", adVarWChar, 80)          '定義欄位名稱
            .Columns.Append("TERM10", adVarWChar, 80)          '定義欄位名稱

            .Columns.Append("SHMK1", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK2", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK3", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK4", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK5", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK6", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK7", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK8", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK9", adVarWChar, 20)          '定義欄位名稱
            .Columns.Append("SHMK10", adVarWChar, 20)          '定義欄位名稱

            .Columns.Append("SDMK1", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK2", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK3", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK4", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK5", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK6", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK7", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK8", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK9", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("SDMK10", adVarWChar, 15)          '定義欄位名稱

            .Columns.Append("PK01", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK02", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK03", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK04", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK05", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK06", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK07", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK08", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK09", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK10", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK11", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK12", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK13", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK14", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK15", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK16", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK17", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK18", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK19", adVarWChar, 16)         '定義欄位名稱
            .Columns.Append("PK20", adVarWChar, 16)         '定義欄位名稱

            .Columns.Append("OLN11", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN12", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN13", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN14", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN15", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN16", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN17", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN18", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN19", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN20", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN21", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN22", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN23", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN24", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN25", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN26", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN27", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN28", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN29", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN30", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN31", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN32", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN33", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN34", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN35", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN36", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN37", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN38", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN39", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN40", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN41", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN42", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN43", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN44", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN45", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN46", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN47", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN48", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN49", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("OLN50", adVarWChar, 80)         '定義欄位名稱

            .Columns.Append("FOBA", adDouble, 11)          '定義欄位名稱
            .Columns.Append("FRTA", adDouble, 11)          '定義欄位名稱
            .Columns.Append("ISUA", adDouble, 11)          '定義欄位名稱
            .Columns.Append("CIFA", adDouble, 11)          '定義欄位名稱
            ' Each OTPNn text column pairs with an OTPNAn double column, six pairs in all, and
            ' OTDEn/OTDEAn below repeat the same six-pair layout.
            .Columns.Append("OTPN1", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTPN2", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTPN3", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTPN4", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTPN5", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTPN6", adVarWChar, 55)          '定義欄位名稱


            .Columns.Append("OTPNA1", adDouble, 9)         '定義欄位名稱
            .Columns.Append("OTPNA2", adDouble, 9)         '定義欄位名稱
            .Columns.Append("OTPNA3", adDouble, 9)         '定義欄位名稱
            .Columns.Append("OTPNA4", adDouble, 9)         '定義欄位名稱
            .Columns.Append("OTPNA5", adDouble, 9)         '定義欄位名稱
            .Columns.Append("OTPNA6", adDouble, 9)         '定義欄位名稱

            .Columns.Append("OTDE1", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTDE2", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTDE3", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTDE4", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTDE5", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("OTDE6", adVarWChar, 55)          '定義欄位名稱

            .Columns.Append("OTDEA1", adDouble, 9)           '定義欄位名稱
            .Columns.Append("OTDEA2", adDouble, 9)           '定義欄位名稱
            .Columns.Append("OTDEA3", adDouble, 9)           '定義欄位名稱
            .Columns.Append("OTDEA4", adDouble, 9)           '定義欄位名稱
            .Columns.Append("OTDEA5", adDouble, 9)           '定義欄位名稱
            .Columns.Append("OTDEA6", adDouble, 9)           '定義欄位名稱


            ' FOBI, FRTI, ISUI and CIFI are a second set of four doubles parallel to FOBA, FRTA,
            ' ISUA and CIFA above.
            .Columns.Append("FOBI", adDouble, 11)          '定義欄位名稱
            .Columns.Append("FRTI", adDouble, 11)          '定義欄位名稱
            .Columns.Append("ISUI", adDouble, 11)          '定義欄位名稱
            .Columns.Append("CIFI", adDouble, 11)          '定義欄位名稱

            .Columns.Append("LSTRM", adVarWChar, 62)         '定義欄位名稱
            .Columns.Append("UDLR", adVarWChar, 18)          '定義欄位名稱

            .Columns.Append("SHDT", adVarWChar, 14)         '定義欄位名稱
            .Columns.Append("VESSEL", adVarWChar, 50)         '定義欄位名稱
            .Columns.Append("SHPRT", adVarWChar, 30)         '定義欄位名稱
            .Columns.Append("TRSPT", adVarWChar, 30)         '定義欄位名稱
            .Columns.Append("DESTN", adVarWChar, 50)         '定義欄位名稱

            .Columns.Append("DESA", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("DESB", adVarWChar, 80)         '定義欄位名稱

            .Columns.Append("LCID", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("LCOPDT", adVarWChar, 51)          '定義欄位名稱
            .Columns.Append("LCBK", adVarWChar, 55)          '定義欄位名稱
            .Columns.Append("LIDMK", adVarWChar, 1)          '定義欄位名稱

            '--ICECBC--
            .Columns.Append("INT11", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("INT12", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("INT13", adVarWChar, 80)         '定義欄位名稱
            .Columns.Append("INT14", adVarWChar, 80)         '定義欄位名稱

            .Columns.Append("BLNBR", adVarWChar, 15)         '定義欄位名稱
            .Columns.Append("INDT", adVarWChar, 30)         '定義欄位名稱
            .Columns.Append("INNBR", adVarWChar, 14)         '定義欄位名稱
            .Columns.Append("PKGS1", adVarWChar, 45)         '定義欄位名稱
            .Columns.Append("PKGS2", adVarWChar, 45)         '定義欄位名稱
            .Columns.Append("PKCBC", adVarWChar, 15)         '定義欄位名稱
            .Columns.Append("WTCBC", adVarWChar, 3)         '定義欄位名稱
            .Columns.Append("PKINV", adVarWChar, 15)         '定義欄位名稱
            .Columns.Append("WTINV", adVarWChar, 3)         '定義欄位名稱
            .Columns.Append("PKNOS", adVarWChar, 40)         '定義欄位名稱
            .Columns.Append("LCNO", adVarWChar, 25)          '定義欄位名稱
            .Columns.Append("BCTRM", adVarWChar, 20)         '定義欄位名稱
            .Columns.Append("BCTM1", adVarWChar, 40)         '定義欄位名稱
            .Columns.Append("BCTM2", adVarWChar, 40)         '定義欄位名稱
            .Columns.Append("BATCH", adVarWChar, 2)          '定義欄位名稱

            .Columns.Append("ACODR", adVarWChar, 14)          '定義欄位名稱
            .Columns.Append("INSUR", adDouble, 8)          '定義欄位名稱


            .Columns.Append("OTRODR", adVarWChar, 14)          '定義欄位名稱
            .Columns.Append("INDT2", adVarWChar, 30)          '定義欄位名稱


            .Columns.Append("ENQPWD", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("ENTEL", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("ENFAX", adVarWChar, 15)          '定義欄位名稱
            .Columns.Append("ENEMAIL", adVarWChar, 50)          '定義欄位名稱
            .Columns.Append("CONTACT", adVarWChar, 30)          '定義欄位名稱

            ' TOPINO and TOQTNO are the last columns defined, and the nullable loop runs after
            ' them so that it covers every appended column.
            .Columns.Append("TOPINO", adVarWChar, 14)          '定義欄位名稱
            .Columns.Append("TOQTNO", adVarWChar, 14)          '定義欄位名稱
            ' Indexes run from 0, so for N appended columns the loop visits items 0 to N-1, each
            ' exactly once.
            For I = 0 To .Columns.Count - 1
                ' Assigning adColNullable replaces any other attribute flags on the column. This
                ' must happen before Cat.Tables.Append, since the attributes are taken when the
                ' table is created.
                .Columns.Item(I).Attributes = adColNullable                '設定欄位允許空值
            Next

            ' Each Indexes.Append call builds an index named after the single column it covers.
            ' Nothing marks these indexes unique or primary, so duplicate values in these four
            ' fields are accepted.
            .Indexes.Append("PINUMBER", "PINUMBER")               '定義索引鍵
            .Indexes.Append("ODRNBR", "ODRNBR")               '定義索引鍵
            .Indexes.Append("TLE", "TLE")               '定義索引鍵
            .Indexes.Append("ODRDTE", "ODRDTE")               '定義索引鍵

        End With
        ' This is the step that writes the definition into the database file. If ENRECORD already
        ' exists, it raises the error tested below, and Resume Next carries on to that test.
        Cat.Tables.Append(tbl)


        ' Err is copied before any cleanup because Close and the Nothing assignments run under
        ' Resume Next and could replace its contents. The Else branch still needs the original
        ' error in order to re-raise it.
        Dim AppendErrNo As Integer = Err.Number
        Dim AppendErrSrc As String = Err.Source
        Dim AppendErrDesc As String = Err.Description
        ' This branch ends the routine without calling FirstOPenFile, so an existing table is left
        ' untouched and first-open work is not repeated.
        If Err.Number = -2147217857 Then                        '資料表已存在
            tbl = Nothing
            ' The connection is closed on both branches so the routine does not leave the .MDB
            ' held open.
            CatConn.Close()                                       '關閉Connection
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Objects are released before any re-raise so that an error passed to the caller does
            ' not leave the table, catalog or open connection behind.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Any other error from building or appending the table is raised to the caller.
            If AppendErrNo <> 0 Then
                ' Error handling is reset first; under Resume Next the raised error would be
                ' swallowed instead of reaching the caller.
                On Error GoTo 0
                ' The saved number, source and description are used because the cleanup above may
                ' have altered Err.
                Err.Raise(AppendErrNo, AppendErrSrc, AppendErrDesc)
            End If
            ' Reached only when Err holds no error after the whole Resume Next block, meaning the
            ' table was just created in this call. By this point the connection, catalog and table
            ' objects have already been released.
            Call FirstOPenFile()

        End If

    End Sub

    
End Module
