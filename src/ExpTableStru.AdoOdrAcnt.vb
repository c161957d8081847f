' Creates or updates the password-protected Jet database file that holds TABLE1, the per-order
' account table. It picks a file path from the module-level values TODES, PINO and PINO2 and the
' two directory variables, creates the file when it is missing, and then tries to append a freshly
' defined TABLE1 with its columns and indexes. If that append fails with one specific error, the
' existing TABLE1 is upgraded in place: legacy PK/ST columns are dropped and newer columns are
' added when absent. The catalog, connection, table and index objects all live in module-level
' variables, which the routine fills and then releases.
Partial Module ExpTableStru
    ''' <summary>
    ''' Callers must set TODES, PINO or PINO2, PSWD and OTemAcntDir or OOdrAcntDir before calling,
    ''' since all of them are read rather than passed in. Every path ends with CatConn closed and
    ''' Cat set to Nothing.
    ''' </summary>
    Public Sub AdoOdrAcnt()
        ' In the TEM case any existing file is deleted first, so the table is always built from
        ' scratch. Because the Kill runs before On Error Resume Next, a failure to delete, such as
        ' a locked file, is raised to the caller.
        If TODES = "TEM" Then
            DbsName = OTemAcntDir & PINO & ".MDB"
            ' Dir returns an empty string when no file matches, so Trim of its result being
            ' non-empty means the file exists.
            If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
            TblName = "TABLE1"
        Else
            ' ACNT names the file by PINO2 rather than PINO; for example, OOdrAcntDir "D:\ACNT\"
            ' with PINO2 "P002" gives "D:\ACNT\P002.MDB".
            If TODES = "ACNT" Then
                DbsName = OOdrAcntDir & PINO2 & ".MDB"
                TblName = "TABLE1"
            Else
                DbsName = OOdrAcntDir & PINO & ".MDB"
                TblName = "TABLE1"
            End If
        End If
        ' A new empty database is created only when the file is absent, and it carries the same
        ' password that is used to open it afterwards.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file, so it is closed here
            ' before a separate connection is opened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' A fresh catalog is bound to an explicitly opened ADODB connection, and that connection
        ' is what gets closed at the end of both branches.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the Sub, every failing statement is skipped and only recorded in
        ' Err. The error check after the append depends on this, and so does each Delete of a
        ' column that may not exist.
        On Error Resume Next
        ' Each column is built with a nullable attribute (set by the loop below), and its comment
        ' gives its meaning. The last five columns (TAXPCNT, CDLR with CNTY, TAXMARK, ODRLANG,
        ' PSTKAMT) are the same ones the upgrade branch adds to older tables. A new column here
        ' should also get a matching check there, or existing files will not receive it.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adWChar, 8) '買方代號
            .Columns.Append("SNME", ADOX.DataTypeEnum.adWChar, 8) '業務員
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adWChar, 14) '客戶訂單編號
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adWChar, 14) '訂單號碼
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adWChar, 16) '提貨單編號
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adWChar, 14) '銷帳碼
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10) '訂單日期
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10) '交貨日是
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10) '送貨日期
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10) '訂單金額
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10) '淨銷金額
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5) '折扣金額
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10) '折扣金額
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10) '預收金額
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10) '預收已用
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10) '預收剩餘
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10) '台入金額
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10) '台入已沖
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10) '預付台入
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10) '預提台入已沖
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10) '銷帳總額
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10) '台入折扣沖銷
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10) '台入折扣金額
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '實銷金額
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10) '未收金額
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adWChar, 14) '支票票號
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10) '支票金額
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adWChar, 12) '支票銀行
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adWChar, 14) '支票帳號
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adWChar, 14) '支票票號
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10) '支票金額
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adWChar, 12) '支票銀行
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adWChar, 14) '支票帳號
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adWChar, 14) '支票票號
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10) '支票金額
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adWChar, 12) '支票銀行
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adWChar, 14) '支票帳號
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '實銷預付
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '實銷現金
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10) '未收預付
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10) '累計沖銷
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10) '累計營業稅
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adWChar, 15) '未收發票號碼
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10) '未收發票金額
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6) '未收期數
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10) '未收營業稅
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10) '未收不含稅額
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10) '總帳加A
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adWChar, 10) '總帳加A摘要
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10) '總帳加B
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adWChar, 10) '總帳加B摘要
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10) '總帳減A
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adWChar, 10) '總帳減A摘要
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10) '總帳減B
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adWChar, 10) '總帳減B摘要
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10) '總帳加總
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10) '總帳減總
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adWChar, 2) '銷帳状況
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adWChar, 2) '轉帳
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adWChar, 2) '傳送
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adWChar, 2) '收回
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adWChar, 2) '整批
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adWChar, 75) '備註01
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adWChar, 75) '備註02
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adWChar, 75) '備註03
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adWChar, 75) '備註04
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adWChar, 75) '備註05
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adWChar, 75) '備註06
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adWChar, 75) '備註07
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adWChar, 75) '備註08
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adWChar, 75) '備註09
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adWChar, 75) '備註10
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adWChar, 75) '備註11
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adWChar, 75) '備註12
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adWChar, 75) '備註13
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adWChar, 75) '備註14
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adWChar, 75) '備註15
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adWChar, 75) '備註16
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adWChar, 75) '備註17
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adWChar, 75) '備註18
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adWChar, 75) '備註19
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adWChar, 75) '備註20
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adWChar, 75) '備註21
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adWChar, 75) '備註22
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adWChar, 75) '備註23
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adWChar, 75) '備註24
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adWChar, 75) '備註25
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adWChar, 75) '備註26
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adWChar, 75) '備註27
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adWChar, 75) '備註28
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adWChar, 75) '備註29
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adWChar, 75) '備註30
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adWChar, 1) '選項1
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adWChar, 1) '選項2
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7) '營業稅率
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adWChar, 3) '幣別
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adWChar, 14) '國別
            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adWChar, 1) '稅額計算方式
            .Columns.Append("ODRLANG", ADOX.DataTypeEnum.adWChar, 2) '訂單語言別
            .Columns.Append("PSTKAMT", ADOX.DataTypeEnum.adDouble, 10) '可做的庫存金額

            ' The loop runs over every column appended above and marks each one nullable, so rows
            ' can be inserted with any subset of fields filled.
            For I As Double = 0 To .Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' None of the seven indexes sets Unique or PrimaryKey, so duplicate ITMREC, PINUMBER
            ' or PKNO values are accepted.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4
                .Name = "ODRDTE"
                .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New ADOX.Index
            With indx6
                ' The composite index covers CODE first and then PINUMBER, matching lookups by
                ' buyer and order number together.
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adWChar)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adWChar)
            End With
            tbl.Indexes.Append(indx6)
        End With
        ' If TABLE1 is not yet in the file, this append creates it with the full definition and
        ' Err stays zero.
        Cat.Tables.Append(tbl)
        ' Only this error number leads to the upgrade of the TABLE1 already in the file. Success
        ' and any other error both fall through to the Else branch, which just releases the
        ' objects.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            FF1 = ""
            ' FF1 is reused as a flag: it is cleared, set to "HAVE" if a column with the searched
            ' name turns up, and then tested. The same scan is repeated for each column checked
            ' below.
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PK01" Then FF1 = "HAVE"
            Next
            ' Only the presence of PK01 is tested. All thirty PK and ST deletes then run, and any
            ' column that is not there is skipped silently under Resume Next.
            If FF1 = "HAVE" Then
                Cat.Tables("TABLE1").Columns.Delete("PK01")
                Cat.Tables("TABLE1").Columns.Delete("PK02")
                Cat.Tables("TABLE1").Columns.Delete("PK03")
                Cat.Tables("TABLE1").Columns.Delete("PK04")
                Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06")
                Cat.Tables("TABLE1").Columns.Delete("PK07")
                Cat.Tables("TABLE1").Columns.Delete("PK08")
                Cat.Tables("TABLE1").Columns.Delete("PK09")
                Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11")
                Cat.Tables("TABLE1").Columns.Delete("PK12")
                Cat.Tables("TABLE1").Columns.Delete("PK13")
                Cat.Tables("TABLE1").Columns.Delete("PK14")
                Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16")
                Cat.Tables("TABLE1").Columns.Delete("PK17")
                Cat.Tables("TABLE1").Columns.Delete("PK18")
                Cat.Tables("TABLE1").Columns.Delete("PK19")
                Cat.Tables("TABLE1").Columns.Delete("PK20")
                Cat.Tables("TABLE1").Columns.Delete("ST01")
                Cat.Tables("TABLE1").Columns.Delete("ST02")
                Cat.Tables("TABLE1").Columns.Delete("ST03")
                Cat.Tables("TABLE1").Columns.Delete("ST04")
                Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06")
                Cat.Tables("TABLE1").Columns.Delete("ST07")
                Cat.Tables("TABLE1").Columns.Delete("ST08")
                Cat.Tables("TABLE1").Columns.Delete("ST09")
                Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If
            FF1 = ""
            ' Each missing column is appended with the same type and size as in the full
            ' definition above, so upgraded and newly built tables end up with matching names and
            ' sizes.
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "TAXPCNT" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
                ' Appending to an existing table's Columns adds the field directly to the stored
                ' table, so the column must exist before its property is set here.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            FF1 = ""
            FF1 = ""
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "CDLR" Then FF1 = "HAVE"
            Next
            ' CNTY is tied to CDLR's check: it is added only when CDLR is missing. A table that
            ' already has CDLR is left unchanged for CNTY.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CDLR", ADOX.DataTypeEnum.adWChar, 3)
                Cat.Tables("TABLE1").Columns("CDLR").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CNTY", ADOX.DataTypeEnum.adWChar, 14)
                Cat.Tables("TABLE1").Columns("CNTY").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            FF1 = ""
            FF1 = ""
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "TAXMARK" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("TAXMARK", ADOX.DataTypeEnum.adWChar, 1)
                Cat.Tables("TABLE1").Columns("TAXMARK").Properties("Jet OLEDB:allow zero length").Value = True
            End If

            ' ODRLANG and PSTKAMT follow the same pattern, checked and added one at a time so that
            ' a table missing only some of them receives just those.
            FF1 = ""
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "ODRLANG" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("ODRLANG", ADOX.DataTypeEnum.adWChar, 2)
                Cat.Tables("TABLE1").Columns("ODRLANG").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            FF1 = ""
            For I As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PSTKAMT" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PSTKAMT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PSTKAMT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            ' The flag is cleared and the connection closed so that no open handle to the database
            ' file stays held by module-level variables after the upgrade.
            FF1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
