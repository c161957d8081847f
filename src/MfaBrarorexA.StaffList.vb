' Ensures a password-protected Jet database named STAFFLIST.MDB exists in StaffDir and that it
' holds TABLE1, a staff table of personal, salary, attendance, deduction and meal columns. The
' file is created through ADOX only when it is missing. It is then reopened with the password, and
' a TableClass is filled with columns and indexes before being appended to the catalog. The
' catalog, connection, table and names live in module-level variables shared with the rest of
' MfaBrarorexA, and each path closes the connection and releases them before returning. On a
' repeat call, an existing table is left as it is.
Imports ADODB
Imports ADOX
Partial Module MfaBrarorexA
    Sub StaffList()
        ' The names are stored in ExpTableStru, so other code in the module can see which database
        ' and table were targeted.
        ExpTableStru.DbsName = StaffDir & "STAFFLIST.MDB"
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so creation runs only for a missing
        ' database; an existing file is never recreated or emptied.
        If Trim(Dir(ExpTableStru.DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            ' Create writes the new file with the password from PSWD and opens a connection to it
            ' as a side effect.
            Cat.Create(strConn)
            ' That connection is closed so the file is not left open before it is reopened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        ' The password must match the one the file was created with; otherwise Open fails here,
        ' before error trapping is switched on, and the error goes straight to the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end, any failure is skipped and execution falls through to the cleanup;
        ' an append failure other than an existing table is raised after the cleanup.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The type codes are ADO DataTypeEnum values: 5 is adDouble, 202 is adVarWChar (text,
            ' with the third argument as its maximum length) and 7 is adDate.
            .Columns.Append("ITMREC", 5, 8)   '資料序號
            .Columns.Append("CODE", 202, 12)   '員工編號
            .Columns.Append("NAME", 202, 10)   '姓名
            .Columns.Append("DEPT", 202, 8)   '部門別
            .Columns.Append("DEPTNAME", 202, 20) '部門名稱
            .Columns.Append("MALE", 202, 1)   '男女
            .Columns.Append("BIRTHPLACE", 202, 16)  '籍貫
            .Columns.Append("BIRTH", 7, 10)   '生日
            .Columns.Append("IDNO", 202, 20)   '身分證號數
            .Columns.Append("ADD1", 202, 70)   '戶籍地址
            .Columns.Append("ADD2", 202, 70)   '現住地址
            .Columns.Append("TEL1", 202, 15)   '電話1
            .Columns.Append("TEL2", 202, 15)   '電話2
            .Columns.Append("EDUCATION1", 202, 70)   '教育程度
            .Columns.Append("EDUCATION2", 202, 70)   '教育程度
            .Columns.Append("EDUCATION3", 202, 70)   '教育程度
            .Columns.Append("EDUCATION4", 202, 70)   '教育程度
            .Columns.Append("EDUCATION5", 202, 70)   '教育程度
            .Columns.Append("MERRIAGE", 202, 1)   '婚姻
            .Columns.Append("URGENT", 202, 8)   '緊急聯絡人
            .Columns.Append("URGTEL", 202, 15)   '緊急聯絡人電話
            .Columns.Append("INDATE", 7, 10)   '報到日期
            .Columns.Append("OUTDATE", 7, 10)   '離職日期
            .Columns.Append("BEGSALARY", 5, 10) '起薪
            .Columns.Append("B4ADJUST", 5, 10)  '原薪資
            .Columns.Append("B4ENDDATE", 7, 10) '調整前截止日=調整後起始日
            .Columns.Append("AFTERADJUST", 5, 10) '調整後薪
            .Columns.Append("AFTERDATE", 7, 10)   '調整後生效日
            .Columns.Append("MEALGIVE", 5, 10)    '伙食補助金
            .Columns.Append("HOUSEGIVE", 5, 10)   '住屋津貼金
            .Columns.Append("OTHERGIVE", 5, 10)   '其他補助金
            .Columns.Append("OTHERMARK", 202, 30)   '說明
            .Columns.Append("SERVICEGIVE", 5, 10)  '其他商業互助加給
            .Columns.Append("SERVICEMARK", 202, 30)   '說明
            .Columns.Append("NETLABOR", 5, 10)     '淨底薪=補助+其他+應發底薪+其他商業互助
            .Columns.Append("SPECIALGIVE", 5, 10) '特別獎金
            .Columns.Append("SPECIALMARK", 202, 30)   '說明
            .Columns.Append("FULLATTENDGIVE", 5, 10) '全勤獎金="不算小時"
            .Columns.Append("TOTALLABOR", 5, 10)  '總底薪
            .Columns.Append("MONTHWORKDAY", 5, 7) '當月工作日數
            .Columns.Append("MONTHWORKHOUR", 5, 8) '當月工作小時數
            .Columns.Append("WORKHOUR", 5, 6)     '日小時數
            .Columns.Append("MONTHATTENDDAY", 5, 7)  '當月出勤日數
            .Columns.Append("MONTHATTENDHOUR", 5, 8)  '當月出勤小時數
            .Columns.Append("NOPAYHOLIDAY", 5, 7)  '國假日數
            .Columns.Append("NOPAYHOLIDAYHOUR", 5, 8)  '國假小時數
            .Columns.Append("NEWNOWORKDAY", 5, 7)  '請假日數
            .Columns.Append("NEWNOWORKHOUR", 5, 8)  '請假小時數
            .Columns.Append("OUTNOWORKDAY", 5, 7)  '留停日數
            .Columns.Append("OUTNOWORKHOUR", 5, 8)  '留停小時數
            .Columns.Append("SICKHOUR", 5, 8)  '病假小時數
            .Columns.Append("SICKFEE", 5, 10) '病假金額
            .Columns.Append("MATTERHOUR", 5, 8)  '事假小時數
            .Columns.Append("MATTERFEE", 5, 10) '事假金額
            .Columns.Append("RESTHOUR", 5, 8)  '特休假小時數
            .Columns.Append("OTHERRESTHOUR", 5, 8)  '其他休假小時數
            .Columns.Append("OTHERRESTFEE", 5, 10)   '其他休假金額
            .Columns.Append("TDEDUCTFEEA", 5, 10)   '扣款扣金額
            .Columns.Append("NOFULLATTENDFEE", 5, 10) '全缺扣金額
            .Columns.Append("MONBEPAY1", 5, 10) '應發金額
            .Columns.Append("SHORTWORKHOUR", 5, 8)  '假遲到小時數
            .Columns.Append("SHORTWORKFEE", 5, 10) '假遲到扣金額
            .Columns.Append("LATEHOUR", 5, 8)  '遲到小時數
            .Columns.Append("LATEFEE", 5, 10) '遲到扣金額
            .Columns.Append("SHORTLATEFEE", 5, 10) '遲到扣金額
            .Columns.Append("PULISH", 5, 10) '懲罰扣款金額
            .Columns.Append("OVERWORKHOUR", 5, 8) '加班小時數
            .Columns.Append("OVERWORKFEE", 5, 10) '加班金額
            .Columns.Append("PREPAY", 5, 10) '墊款
            .Columns.Append("HOUSERENT", 202, 1) '是否住宿
            .Columns.Append("RENTFEE", 5, 10) '住屋金額
            .Columns.Append("MEAL", 202, 1) '是否扣餐費
            .Columns.Append("BREAKFAST", 5, 6)    '早餐次數
            .Columns.Append("BFDAY", 5, 6)    '早餐比例
            .Columns.Append("LUNCH", 5, 6)    '午餐次數
            .Columns.Append("LUDAY", 5, 6)    '午餐比例
            .Columns.Append("DINNER", 5, 6)    '晚餐次數
            .Columns.Append("DIDAY", 5, 6)    '晚餐比例
            .Columns.Append("NIGHT", 5, 6)    '宵夜次數
            .Columns.Append("NIDAY", 5, 6)    '宵夜比例
            .Columns.Append("TTLPLUSAMT", 5, 10)      '總加
            .Columns.Append("TTLDEDUCTAMT", 5, 10)      '總扣
            .Columns.Append("CHO1", 202, 1)      '可選欄位1
            .Columns.Append("CHO2", 202, 1)      '可選欄位2
            ' Attribute 2 is adColNullable, which lets rows be saved with any field left empty;
            ' the loop must stay after the last Append so that no column is missed.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = 2
            Next I
            ' Each index takes its name from the column it covers and is not unique, so duplicate
            ' codes, departments, ID numbers or names are accepted.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("DEPT", "DEPT")
            .Indexes.Append("IDNO", "IDNO")
            .Indexes.Append("NAME", "NAME")
        End With
        ' Any error raised while defining columns or indexes is discarded here, so only the
        ' outcome of appending the table is checked.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' When the table already exists, only cleanup runs: no error reaches the caller, and the
        ' table's current columns and data are untouched.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The number and description are copied first because On Error GoTo 0 resets the Err
            ' object.
            Dim ErrNum As Integer = Err.Number
            Dim ErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            On Error GoTo 0
            ' The error is raised only after cleanup, so the connection is closed even when the
            ' append fails; an ErrNum of 0 means the table was created.
            If ErrNum <> 0 Then Err.Raise(ErrNum, , ErrDesc)
        End If
    End Sub
End Module
