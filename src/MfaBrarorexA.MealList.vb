' Makes sure a per-PINO Access (Jet) database file exists under MealDir and holds the meal table
' TABLE1. If the .MDB file is missing, it is first created with the PSWD password and the creation
' connection is closed. A new password connection is then opened and bound to an ADOX catalog, and
' the table is defined and appended. The append runs under On Error Resume Next, so an error such
' as the table already existing does not stop the sub. The catalog, connection, table and
' connection-string variables are shared fields, and ExpTableStru.PINO, MealDir and PSWD must be
' set before the call.
Imports ADOX
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.IO
Imports System.Math
Imports JRO
Imports Microsoft.VisualBasic.PowerPacks


Partial Module MfaBrarorexA


    ''' <summary>
    ''' Builds the file path and table definition from shared state and returns nothing; afterwards
    ''' Cat, CatConn and tbl are always Nothing, and the file with TABLE1 exists unless an error was
    ''' skipped.
    ''' </summary>
    Public Sub MealList()

        '○テーブル作成

        ExpTableStru.DbsName = MealDir & ExpTableStru.PINO & ".MDB"
        ' The table name is fixed, so every PINO gets its own file but the same table name inside
        ' it.
        ExpTableStru.TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so the create branch only
        ' runs the first time for a given PINO.
        If VB.Trim(Dir(ExpTableStru.DbsName)) = "" Then
            'データベース作成
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create makes a new empty .MDB at the path, and the password in strConn
            ' becomes the database password.
            Cat = New Catalog
            Cat.Create(strConn)
            ' Create leaves its own connection open, so it is closed here before the file is
            ' reopened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            '作成後は1度閉じる
        End If
        ' This shared connection string carries no password, while the connection opened next
        ' does.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"

        Cat = New Catalog
        CatConn = New ADODB.Connection

        ' The password must be passed again here, because the file was created with it, whether in
        ' this call or an earlier one.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        '作成
        On Error Resume Next

        ' Everything up to the Append only builds the table in memory, and the file is not changed
        ' until Cat.Tables.Append runs.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The four identity text columns have fixed maximum lengths: 12, 10, 8 and 20
            ' characters.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("DEPTNAME", ADOX.DataTypeEnum.adVarWChar, 20)

            ' The four meal totals are Doubles, one each for breakfast, lunch, dinner and night
            ' meal, matching the B/L/D/N suffixes of the daily columns.
            .Columns.Append("BREAKFAST", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("LUNCH", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DINNER", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NIGHT", ADOX.DataTypeEnum.adDouble, 6)


            ' Each day 01 to 31 gets four single-character columns named day number plus B, L, D
            ' or N, so 31 times 4 gives 124 columns. For example, day 7 dinner is "07D". Months
            ' shorter than 31 days still have all 31 days' columns.
            .Columns.Append("01B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("01L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("01D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("01N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("02B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("02L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("02D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("02N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("03B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("03L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("03D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("03N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("04B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("04L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("04D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("04N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("05B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("05L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("05D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("05N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("06B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("06L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("06D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("06N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("07B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("07L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("07D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("07N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("08B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("08L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("08D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("08N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("09B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("09L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("09D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("09N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("10B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("10L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("10D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("10N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("11B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("11L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("11D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("11N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("12B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("12L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("12D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("12N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("13B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("13L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("13D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("13N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("14B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("14L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("14D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("14N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("15B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("15L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("15D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("15N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("16B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("16L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("16D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("16N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("17B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("17L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("17D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("17N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("18B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("18L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("18D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("18N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("19B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("19L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("19D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("19N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("20B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("20L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("20D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("20N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("21B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("21L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("21D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("21N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("22B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("22L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("22D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("22N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("23B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("23L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("23D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("23N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("24B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("24L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("24D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("24N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("25B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("25L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("25D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("25N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("26B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("26L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("26D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("26N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("27B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("27L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("27D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("27N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("28B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("28L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("28D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("28N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("29B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("29L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("29D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("29N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("30B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("30L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("30D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("30N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　　
            .Columns.Append("31B", ADOX.DataTypeEnum.adVarWChar, 1) '朝食　食
            .Columns.Append("31L", ADOX.DataTypeEnum.adVarWChar, 1) '昼食　　
            .Columns.Append("31D", ADOX.DataTypeEnum.adVarWChar, 1) '夕食　　
            .Columns.Append("31N", ADOX.DataTypeEnum.adVarWChar, 1) '夜食　

            ' The two extra one-character flag columns bring the total to 4 + 4 + 124 + 2 = 134
            ' columns.
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)

            Dim iPcou As Integer

            ' This loop must come after the last Columns.Append, because it marks only the columns
            ' that exist at that point as nullable (indexes 0 to Count - 1, here 0 to 133). A
            ' column appended after the loop would keep the default attributes.
            For iPcou = 0 To tbl.Columns.Count - 1
                tbl.Columns.Item(iPcou).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index takes the same name as the single column it covers, giving separate
            ' indexes on CODE, DEPT and NAME.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("DEPT", "DEPT")
            .Indexes.Append("NAME", "NAME")

        End With

        ' This step writes the table into the database file. Under On Error Resume Next, a failure
        ' here leaves Err set instead of raising an error, and execution continues to the check
        ' below.
        Cat.Tables.Append(tbl)

        ' Both branches run the same cleanup, so the table, connection and catalog are released
        ' whether this error code matched, another error occurred, or the append succeeded.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The connection is closed before the references are cleared, which frees the open
            ' connection to the .MDB when the sub ends.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
