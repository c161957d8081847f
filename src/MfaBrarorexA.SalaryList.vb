' Creates Jet .MDB database files when they are missing and lays out an empty TABLE1 in each
' through ADOX: a wide salary record, a CODE/NAME/DEPT table with 31 one-character columns and two
' totals, and a table of 55 one-character flag columns in ALEXOPEN.MDB. Each sub runs the same
' sequence: create the file with the password in PSWD if Dir cannot find it, open an ADODB
' connection with that password, attach it to a new ADOX catalog, describe the table, append it,
' then close and release the connection and catalog. They share module-level variables (DbsName,
' TblName, strConn, Cat, CatConn, tbl), and each call overwrites them. Cat and CatConn are Nothing
' once a sub returns. Errors after the connection opens are resumed rather than raised, so calling
' a sub again on a file that already has TABLE1 leaves that table as it is.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADOX
Partial Module MfaBrarorexA

    ''' <summary>
    ''' Makes sure the file named by SalaryDir and PINO exists and holds TABLE1 with the salary
    ''' layout: identity and personal fields, pay components, attendance days and hours, deductions,
    ''' meal counts and totals. Only the structure is created; no rows are inserted.
    ''' </summary>
    Public Sub SalaryList()
        ' The path is a plain concatenation, so SalaryDir must end with a path separator. With
        ' SalaryDir "D:\SAL\" and PINO "A01", the file is D:\SAL\A01.MDB.
        DbsName = SalaryDir & PINO & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so the database is created only on the
        ' first call for this path. Catalog.Create writes a new Jet file protected by the password
        ' in PSWD, and every later connection must supply that password.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password here must match the one used at creation or Open fails. This line runs
        ' before On Error Resume Next, so that failure reaches the caller instead of being
        ' skipped.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on, every error is skipped and execution continues with the next line. A
        ' failing Append, such as one for a TABLE1 that already exists, therefore does not stop
        ' the sub: the existing table stays unchanged and Err holds the code tested below.
        On Error Resume Next

        tbl = New ADOX.Table
        ' The table is only described in memory until Tables.Append below writes it to the file.
        ' Columns or indexes added after that call would not be part of the created table.
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Text columns use adVarWChar with a maximum length in characters; for example, CODE
            ' holds at most 12 and MALE a single character. Amounts, hours and day counts are
            ' adDouble, and dates are adDate.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("DEPTNAME", ADOX.DataTypeEnum.adVarWChar, 20) '20110612新增
            .Columns.Append("MALE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BIRTHPLACE", ADOX.DataTypeEnum.adVarWChar, 16) '20110613新增
            .Columns.Append("BIRTH", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("IDNO", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("EDUCATION1", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("EDUCATION2", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("EDUCATION3", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("EDUCATION4", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("EDUCATION5", ADOX.DataTypeEnum.adVarWChar, 70)
            .Columns.Append("MERRIAGE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("URGENT", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("URGTEL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("OUTDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BEGSALARY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("B4ADJUST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("B4ENDDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("AFTERADJUST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AFTERDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MEALGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HOUSEGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OTHERGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OTHERMARK", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SERVICEGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SERVICEMARK", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NETLABOR", ADOX.DataTypeEnum.adDouble, 10) '20110618新增
            .Columns.Append("SPECIALGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SPECIALMARK", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FULLATTENDGIVE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TOTALLABOR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MONTHWORKDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("MONTHWORKHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("WORKHOUR", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("MONTHATTENDDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("MONTHATTENDHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("NOPAYHOLIDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NOPAYHOLIDAYHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("NEWNOWORKDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NEWNOWORKHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("OUTNOWORKDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("OUTNOWORKHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("SICKHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("SICKFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MATTERHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MATTERFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("RESTHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("OTHERRESTHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("OTHERRESTFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TDEDUCTFEEA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOFULLATTENDFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MONBEPAY1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SHORTWORKHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("SHORTWORKFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LATEHOUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("LATEFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SHORTLATEFEE", ADOX.DataTypeEnum.adDouble, 10) '20110619新增
            .Columns.Append("PULISH", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OVERWORKHOUR", ADOX.DataTypeEnum.adDouble, 4) '20110630原是8改短
            .Columns.Append("OVERWORKFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PREPAY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HOUSERENT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RENTFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MEAL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BREAKFAST", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("BFDAY", ADOX.DataTypeEnum.adDouble, 6) '20110804改短
            .Columns.Append("LUNCH", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("LUDAY", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DINNER", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DIDAY", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NIGHT", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NIDAY", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("TTLPLUSAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TTLDEDUCTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1) '20110629新增
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1) '20110629新增
            ' Runs after the last Append so that it reaches every column, from index 0 to Count-1.
            ' Marking each column nullable lets inserted rows leave any field empty. A column
            ' appended after this loop would not get the attribute.
            Dim t As Integer
            For t = 0 To tbl.Columns.Count - 1
                .Columns(t).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next t
            ' Appending an index with just a name and a column creates a non-unique index named
            ' after that column. Duplicate CODE, DEPT, IDNO or NAME values are therefore allowed,
            ' and each index name must match a column appended above.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("DEPT", "DEPT")
            .Indexes.Append("IDNO", "IDNO")
            .Indexes.Append("NAME", "NAME")
        End With
        ' If this Append fails, for instance because TABLE1 already exists, control falls through
        ' with Err.Number set instead of raising.
        Cat.Tables.Append(tbl)
        ' Both branches close the connection and set CatConn and Cat to Nothing. The file is
        ' released whether or not the table was created.
        If Err.Number = -2147217857 Then '已存在 這個值網友們的不一樣，這裡是以我自己debug的值為準的 -2147217857
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Builds the same path and table name as SalaryList, so for a given SalaryDir and PINO only
    ''' whichever of the two runs first creates TABLE1 in that file. The later call meets an
    ''' existing table, and its Append error is skipped. The layout here is CODE, NAME and DEPT, 31
    ''' one-character columns, and two totals.
    ''' </summary>
    Sub WorkDayList()
        DbsName = SalaryDir & PINO & ".MDB"
        TblName = "TABLE1"
        ' As in SalaryList, the file is created with the PSWD password only when Dir finds nothing
        ' at the path.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' Errors from building or appending the table are resumed from here, so an existing TABLE1
        ' does not stop the sub.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 8)
            ' Thirty-one one-character columns named 01B to 31B follow. Their names begin with a
            ' digit, so Jet SQL that refers to them needs brackets, as in [01B].
            .Columns.Append("01B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("02B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("03B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("04B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("05B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("06B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("07B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("08B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("09B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("10B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("11B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("12B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("13B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("14B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("15B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("16B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("17B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("18B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("19B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("20B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("21B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("22B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("23B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("24B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("25B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("26B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("27B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("28B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("29B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("30B", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("31B", ADOX.DataTypeEnum.adVarWChar, 1)
            ' TWORKDAY and TWORKHOUR are the only numeric columns in this table; all the others
            ' are text.
            .Columns.Append("TWORKDAY", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("TWORKHOUR", ADOX.DataTypeEnum.adDouble, 4)
            Dim t As Integer
            ' Placed after TWORKHOUR so that all 36 columns (3 + 31 + 2) are made nullable.
            For t = 0 To tbl.Columns.Count - 1
                .Columns(t).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next t
            ' Indexes cover CODE, DEPT and NAME; this layout has no IDNO column to index.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("DEPT", "DEPT")
            .Indexes.Append("NAME", "NAME")
        End With
        Cat.Tables.Append(tbl)
        ' Either way the connection is closed and both objects are released before leaving.
        If Err.Number = -2147217857 Then
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Creates ALEXOPEN.MDB in OAlldtaDir if it is missing and gives it a TABLE1 of 55
    ''' one-character columns: nine groups of six numbered flags, GSINT1–6 through WMMAKEB1–6, plus
    ''' FELPRONBR. No indexes are added to this table.
    ''' </summary>
    Sub SelreliaOpenRight()

        ' The file name is appended directly, so OAlldtaDir must end with a path separator.
        If Trim(Dir(OAlldtaDir & "ALEXOPEN.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OAlldtaDir & "ALEXOPEN.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' After Create, the catalog keeps an open connection to the new file. Closing it here
            ' releases the file before the separate connection below opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OFctyDir & "A000.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' Opens ALEXOPEN.MDB with the same PSWD password used to create it. A wrong password
        ' raises here, before errors are resumed.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & OAlldtaDir & "ALEXOPEN.MDB;Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on, a failing step, such as appending a TABLE1 that already exists, is skipped
        ' and the sub goes on to close the connection.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "TABLE1"
            ' Append order fixes the field positions. The nine six-column groups come in the order
            ' shown, and FELPRONBR comes last, at position 54 counting from zero (9 × 6).
            .Columns.Append("GSINT1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GSINT2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GSINT3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GSINT4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GSINT5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GSINT6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PMAT6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PBOM6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMATER6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMPARTS6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMBOM6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEM6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEP6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("WMMAKEB6", ADOX.DataTypeEnum.adVarWChar, 1)
            '20110718再加
            .Columns.Append("FELPRONBR", ADOX.DataTypeEnum.adVarWChar, 1)

            Dim t As Integer
            ' Comes after FELPRONBR so that all 55 columns are made nullable; a flag column
            ' appended later would stay non-nullable.
            For t = 0 To tbl.Columns.Count - 1
                .Columns(t).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next t
        End With
        ' If TABLE1 already exists this Append fails silently and the existing table, with
        ' whatever columns it has, is kept.
        Cat.Tables.Append(tbl)
        ' Both branches close the connection and release the catalog, so ALEXOPEN.MDB is not left
        ' open by this sub.
        If Err.Number = -2147217857 Then
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If

    End Sub

End Module
