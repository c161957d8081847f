' Prepares a password-protected Jet database file for processed attendance data and defines the
' table TABLE1 inside it. AttendList builds the file path from ProSinMdl01.AttendDir and
' ExpTableStru.PINO and creates the .MDB only when no file exists at that path. It then opens the
' file through an ADODB connection, binds an ADOX catalog to it, and describes the table's columns
' and indexes in memory before appending the table in one step. All working objects live in the
' shared ProSinMdl01 and ExpTableStru structures, so their previous values are overwritten on each
' call. Run-time errors during the table definition are skipped, and the connection is closed on
' every path that reaches the end.
Imports ADODB
Imports ADOX
Imports System.Math
Imports System.Data.SqlClient
Partial Module MfaBrarorexA
    '考勤处理后的考勤数据表(EXCEL)
    Public Sub AttendList()
        ' The path is built by plain concatenation, so AttendDir needs a trailing separator:
        ' AttendDir "D:\Att\" with PINO "A1" gives "D:\Att\A1.MDB", while "D:\Att" would give
        ' "D:\AttA1.MDB".
        ExpTableStru.DbsName = ProSinMdl01.AttendDir & ExpTableStru.PINO & ".MDB" '目标数据库
        ExpTableStru.TblName = "TABLE1"
        '目标文件不存在时,建立数据库
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' The password in this connection string becomes the new file's database password. The
            ' open further down passes the same PSWD value, so the two must stay identical or that
            ' open fails.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog()
            ' Catalog.Create writes the empty .MDB file and leaves the catalog holding an open
            ' connection to it.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' The connection opened by Create is closed here so the file is released before it is
            ' reopened with a separate connection below.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If
        '定义新建库的表头
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ' This open supplies the database password, which a file created by the branch above
        ' requires.
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Binding the catalog to the open connection makes Tables.Append write the table
        ' definition into this file.
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn
        ' From here on, a failing statement does not stop the routine. Execution moves to the next
        ' line, and the only check is of Err.Number after the table is appended.
        On Error Resume Next
        ' The table exists only in memory until it is added to Cat.Tables, so none of the column
        ' or index definitions below touch the file before then.
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            ' Setting ParentCatalog before the columns are appended ties them to the provider, so
            ' properties such as Attributes can be set on them in the loop below.
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName '要建立的表名
            ' The first four columns are variable-length Unicode text with maximum lengths of 12,
            ' 10, 8 and 20 characters. Longer values will not fit these columns.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("DEPTNAME", ADOX.DataTypeEnum.adVarWChar, 20)
            ' These four summary columns are Double, one row per person. The third argument is the
            ' defined size that ADOX takes for each column.
            .Columns.Append("MONTHWORKDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("WORKHOUR", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("MONTHATTENDDAY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NOPAYHOLIDAY", ADOX.DataTypeEnum.adDouble, 7)
            ' Each day 01 through 31 gets five Double columns named by the day number followed by
            ' B, L, D, N or P. That makes 155 daily columns, and the table has 8 + 155 = 163
            ' columns in all, within Jet's 255-column limit.
            .Columns.Append("01B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("01L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("01D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("01N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("01P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("02B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("02L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("02D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("02N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("02P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("03B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("03L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("03D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("03N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("03P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("04B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("04L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("04D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("04N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("04P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("05B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("05L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("05D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("05N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("05P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("06B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("06L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("06D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("06N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("06P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("07B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("07L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("07D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("07N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("07P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("08B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("08L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("08D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("08N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("08P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("09B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("09L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("09D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("09N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("09P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("10B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("10L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("10D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("10N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("10P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("11B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("11L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("11D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("11N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("11P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("12B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("12L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("12D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("12N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("12P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("13B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("13L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("13D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("13N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("13P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("14B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("14L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("14D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("14N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("14P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("15B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("15L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("15D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("15N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("15P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("16B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("16L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("16D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("16N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("16P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("17B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("17L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("17D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("17N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("17P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("18B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("18L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("18D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("18N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("18P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("19B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("19L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("19D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("19N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("19P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("20B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("20L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("20D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("20N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("20P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("21B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("21L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("21D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("21N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("21P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("22B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("22L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("22D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("22N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("22P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("23B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("23L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("23D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("23N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("23P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("24B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("24L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("24D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("24N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("24P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("25B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("25L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("25D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("25N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("25P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("26B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("26L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("26D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("26N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("26P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("27B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("27L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("27D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("27N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("27P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("28B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("28L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("28D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("28N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("28P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("29B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("29L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("29D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("29N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("29P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("30B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("30L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("30D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("30N", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("30P", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("31B", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("31L", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("31D", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("31N", ADOX.DataTypeEnum.adDouble, 6)
            ' Columns for all 31 days are created whatever the length of the month being
            ' processed.
            .Columns.Append("31P", ADOX.DataTypeEnum.adDouble, 6)

            ' The loop runs over indices 0 to 162 and marks every column nullable, so a row can be
            ' stored with any day or summary value left empty.
            For i As Integer = 0 To ProSinMdl01.tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' Three indexes are added, each named after the single column it covers. None is
            ' created as unique, so repeated CODE, DEPT or NAME values can be stored.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("DEPT", "DEPT")
            .Indexes.Append("NAME", "NAME")
        End With
        ' This call is where the definition is written to the file. If it fails, for example
        ' because TABLE1 is already in the reused file, the error is skipped and only recorded in
        ' Err.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Both branches do the same teardown, so the result is the same whatever error code the
        ' append left behind. Err is not cleared here, and the value stays visible to whatever
        ' runs next in this procedure's error scope.
        If Err.Number = -2147217857 Then
            ' Closing the connection releases the file so other code can open the database
            ' afterwards.
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ' Setting Cat to Nothing drops the catalog that was bound to the now-closed
            ' connection. The table object in ProSinMdl01.tbl is left in place.
            ProSinMdl01.Cat = Nothing
        Else
            ' A successful append, or any other error, takes this path with identical cleanup, so
            ' callers get no signal here about whether TABLE1 was created.
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing

        End If
    End Sub
End Module
