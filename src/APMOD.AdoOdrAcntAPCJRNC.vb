' Makes sure a password-protected Jet database file for one account exists in the APJRNC folder
' and that its TABLE1 has a fixed column layout and set of indexes. It creates the folder and the
' MDB file when they are absent, then opens the file through one shared ADODB connection that an
' ADOX catalog uses. It builds the whole table definition in memory and tries to append it. When
' the append fails with the one error code checked, it alters the TABLE1 already in the file
' instead: it drops the PK01–PK20 and ST01–ST10 columns and adds TAXPCNT. The module-level
' DbsName, TblName, strConn, Cat, CatConn, tbl and indx0–indx16 are set here and released before
' the sub returns, and any other append error is raised again after cleanup.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Module APMOD

    Public Sub AdoOdrAcntAPCJRNC()
        ' A is a Double used as the column index in every loop below, so Columns(A) relies on
        ' implicit conversion to an integer position.
        Dim A As Double
        ' Dir with vbDirectory returns nothing when the APJRNC folder is missing, and only then is
        ' the folder made; MkDir needs OTemAcntDirAPA to end with a path separator for the joined
        ' path to land inside it.
        If Trim(Dir(OTemAcntDirAPA & "APJRNC", vbDirectory)) = "" Then
            MkDir(OTemAcntDirAPA & "APJRNC")
        End If

        ' File name is the account value plus .MDB; for example, if MAdoOdrAcntAPJANCACCT4 held
        ' 1101, DbsName would be OTemAcntDirAPA & "APJRNC\1101.MDB". DbsName and TblName are
        ' shared module state that other code can read afterwards.
        DbsName = OTemAcntDirAPA & "APJRNC\" & MAdoOdrAcntAPJANCACCT4 & ".MDB"
        TblName = "TABLE1"

        ' Only a missing file is created, and Catalog.Create writes an empty Jet 4.0 database
        ' protected with PSWD. An existing file is never recreated, so its data survives every
        ' call.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName _
            & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' The creating catalog's connection is closed and the catalog dropped, and the file is
            ' reopened through CatConn so every later step shares one connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' The connection string repeats the same password as the create step, otherwise opening
        ' the file would fail. Each exit path below must close CatConn, and both branches do so.
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" _
        & "data source=" & DbsName & _
        ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' Resume Next stays in force for the rest of the sub. Failures in column appends, index
        ' appends and the upgrade deletes are skipped silently, and only the Tables.Append result
        ' is inspected afterwards.
        On Error Resume Next
        ' The table exists only in memory until Cat.Tables.Append, so a failure while building it
        ' changes nothing in the file.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            ' The order of these appends is the column order of a newly created TABLE1. Adding a
            ' column here affects only new files, because the upgrade branch adds just TAXPCNT.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)   '控制表
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)   '代號
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)    '簡稱
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)    '傳票單號
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14) '單號
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)   '廠商結帳單號
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)  '廠商對帳單號
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10) '訂貨日期
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10) '交貨日期
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10) '入庫日期
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)   '金額
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)   '含稅金額
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)   '折扣百分比
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)   '折扣額
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)   '預付額
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)   '已使用額
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)   '餘額
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)   '運費金額
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)   '運費稅額
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)   '付款金額
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)   '付款稅額
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)   '付款金額合計
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)   'NON-DSCNT  總稅額
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)   '付款折扣額
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)   '已付金額
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)   '未付餘額
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)   '票號
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)   '金額
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)   '銀行
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)   '帳號- 客戶支票
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)   '票號- 發票
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)   '金額
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)   '銀行
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)   '帳號- 發票
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)   '票號- 發票
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)   '金額
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)   '銀行
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)   '帳號- 發票
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)   '本期支付總額
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)   '累計支付總額
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)   '未支付總額
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)   '發票金額
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)   '發票稅額
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)   '異動發票
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)   '金額
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)   '%
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)   '稅額
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)   '實付金額
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)   '異動金額(退貨&)
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)   '說明
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)   '異動金額(退貨&)
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)   '說明
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)   '異動金額(退貨&)
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)   '說明
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)   '異動金額(退貨&)
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)   '說明
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)   '合計實收
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)   '合計實付
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)   '付款，兌現, 背書(是否處理其
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)   '查帳動作(延期, 退票, 存入
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)   '寄發, 催帳
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)   '收到, 收到否
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)   '收到
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)   '備註一
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)   '備註三
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)   '備註四
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)   '備註五
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)   '備註六
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)   '備註七
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)   '備註八
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)   '備註九
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十一
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十二
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十三
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十四
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十五
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十六
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十七
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十八
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)   '備註十九
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十一
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十二
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十三
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十四
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十五
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十六
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十七
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十八
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)   '備註二十九
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)   '備註三十
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)   '計價類別
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)   '自提/送貨
            ' TAXPCNT is also the one column the upgrade branch adds to an older table, using the
            ' same type and size as here.
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)   '稅率
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)   '幣別代號
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)   'COUNTRY

            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)   '稅別
            .Columns.Append("ODRLANG", ADOX.DataTypeEnum.adVarWChar, 2)   '單據語言

            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)   'ACCT4 - 不依 CUSTOMER 每一 ACCT4

            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)   '異動金額(退貨&)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)   'ACCT4
            .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)   '單號
            ' ARDATE is the leading column of the ARDATEW and ARDATEC indexes and part of
            ' ACCT4DATE.
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)   'ACCT4
            .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)   '單號
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)   'LINE#
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)    '自動計算 DATE
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)    '實際 DATE
            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)   'N/R No.

            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)   '銀行帳號代號 - BANK ACCOUNT

            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)   '要把借貸單號放到 ACCT4 單號 (只有單號&LINE#)  -->很多遺 RELATION SHIP  EX: 折讓單  
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)   'WATERNO WILL KEEP NO CHANGE JUST COPY 單號   -->如有遺 RELATION SHI WATER
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)   'WATERNO WILL KEEP NO CHANGE JUST COPY LINE#  

            ' WATERNO8 is the last column appended, so it is the last position the nullable loop
            ' below reaches.
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)


            ' Runs after every column has been appended, so Count covers them all and each one
            ' becomes nullable. Rows can then be inserted with any field left unset, and a column
            ' added after this loop would miss the attribute.
            For A = 0 To .Columns.Count - 1    '設定各欄位為可更新
                .Columns(A).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' None of these indexes sets Unique or PrimaryKey, so ADOX defaults leave duplicates
            ' allowed. For example, two rows may share an ITMREC or a CODE/PINUMBER pair.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            .Indexes.Append(indx0)


            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            .Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE")
            End With
            .Indexes.Append(indx3)

            ' The composite ARDATEW index sorts by ARDATE first and then by WATERNO within a date.
            indx4 = New ADOX.Index
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE")
                .Columns.Append("WATERNO")
            End With
            .Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
            End With
            .Indexes.Append(indx5)

            indx6 = New ADOX.Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE")
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(indx6)

            ' ARDATEC orders by date, then ARDATEPOSI, then CODE, so a date-range seek groups rows
            ' by those two columns inside each date.
            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSI")
                .Columns.Append("CODE")
            End With
            .Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO")
                .Columns.Append("ARDATEPOSINO")
            End With
            .Indexes.Append(indx8)

            indx9 = New ADOX.Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(indx9)

            indx10 = New ADOX.Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC")
                .Columns.Append("ARDATEPOSINO")
            End With
            .Indexes.Append(indx10)

            ' ACCT4 leads with the account, then CODE, then the document number and line, allowing
            ' seeks on any leading prefix of these four columns.
            indx11 = New ADOX.Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(indx11)

            ' Reusing indx4 is harmless because the ARDATEW index object was already added to
            ' tbl.Indexes. The variable now holds a new, separate CODEARMO index.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"

                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(indx4)

            ' ACCT4DATE shares its first two columns with ACCT4 but orders by ARDATE instead of
            ' the document number.
            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            .Indexes.Append(indx13)


            ' WATERNO8 extends the WATERNO index with one leading column, so both orders are
            ' available.
            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8")
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            .Indexes.Append(indx14)

            indx15 = New ADOX.Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            .Indexes.Append(indx15)

            ' CODEPKNOPIODR is PKNOPIODR with CODE in front, so lookups can be limited to one CODE
            ' first.
            indx16 = New ADOX.Index
            With indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE")
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            .Indexes.Append(indx16)

        End With
        ' Clearing here discards any error left by the skipped column or index steps, so the check
        ' below sees only what Tables.Append reported.
        Err.Clear()
        ' This single call writes the table and all its indexes to the file. An error sets Err
        ' without stopping the sub.
        Cat.Tables.Append(tbl)

        ' Any error code other than this one skips the upgrade and falls through to the plain
        ' close, which then raises it again.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped, because this branch works only on the TABLE1
            ' already stored in the file.
            tbl = Nothing
            AA1 = ""
            ' PK01 is used as the only marker: if it is present, all thirty PK and ST columns are
            ' deleted. Any name that does not exist makes its Delete fail silently under Resume
            ' Next.
            For A = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(A).Name = "PK01" Then AA1 = "HAVE"
            Next
            If AA1 = "HAVE" Then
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

            ' AA1 is reset so the earlier PK01 result cannot be taken as proof that TAXPCNT
            ' exists.
            AA1 = ""

            For A = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(A).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            ' Only TAXPCNT is back-filled. An existing table missing other columns of the
            ' new-table definition is left without them.
            If AA1 <> "HAVE" Then
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)   '稅率
                ' The provider property is set through the table's column collection after the
                ' append, so it applies to the stored column. If it fails, Resume Next hides the
                ' failure.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            AA1 = ""

            ' The upgrade path closes the connection and releases the catalog, so the next call
            ' reopens the file from the start. It returns without raising, even if a delete or
            ' append above failed.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The error number and text are saved before cleanup, because Close and the releases
            ' run under Resume Next and could replace Err with their own failure.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A zero number means the append succeeded and a new TABLE1 was created, so the sub
            ' just returns.
            If AppendErrNo <> 0 Then
                ' Resume Next must be switched off first; otherwise the raised error would be
                ' swallowed here instead of reaching the caller.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If

        End If

    End Sub

End Module
