' Makes sure a password-protected Jet database FLDTITLE.MDB exists in AlldtaDir and holds a
' FIELDTITLE table seeded with field codes and their Chinese captions. The steps run in a fixed
' order. First the file is created if absent. Then the table is added through ADOX, with later
' errors suppressed. Finally an ADO recordset on the table appends rows in two batches, each gated
' by the current row count. All work goes through module-level state shared with the rest of
' MfaBom: AlldtaDir, PSWD, strConn, Cat, tbl, Conn, Rs and Mdb.
Imports ADODB

Partial Module MfaBom

    ''' <summary>
    ''' The method can be run repeatedly. A table already holding 38 or more rows is left untouched.
    ''' </summary>
    Public Sub FldTitle()
        ' When Dir finds no file of that name, a new empty database is created with the same PSWD
        ' that every later connection string supplies. An existing file is never recreated.
        If Trim(Dir(AlldtaDir & "FLDTITLE.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AlldtaDir & "FLDTITLE.MDB;Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' strConn is module-level, so after this call it is left pointing at ALLGROUP.MDB without
        ' a password. Everything below reaches FLDTITLE.MDB through its own connection strings.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AlldtaDir & "ALLGROUP.MDB;"

        Cat = New ADOX.Catalog() 'ADOX(參考Mircrosoft ADO Ext...)
        Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & AlldtaDir & "FLDTITLE.MDB;Jet OLEDB:Database Password=" & PSWD & ";"

        ' From here to the end of the method, any runtime error moves on to the next statement.
        ' This lets Tables.Append fail quietly when FIELDTITLE already exists. It also means a
        ' failed AddNew or Update in the seed blocks does not stop the method.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            .ParentCatalog = Cat
            .Name = "FIELDTITLE"
            ' ITMREC receives the row sequence number and TITLE holds a field code of up to 16
            ' characters. The six 30-character columns that follow hold per-language captions, and
            ' this method fills only CNTRA.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("TITLE", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("CNTRA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CNSIM", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ENGLISH", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SPAINSH", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ARABIA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TAILAND", ADOX.DataTypeEnum.adVarWChar, 30)

            ' Each column is marked nullable so the seed rows can be saved with the unset language
            ' columns empty.
            For x As Integer = 0 To tbl.Columns.Count - 1
                .Columns(x).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        ' Appending fails when FIELDTITLE already exists. Execution then continues, and the
        ' existing table and its rows are kept.
        Cat.Tables.Append(tbl)


        Conn = New Connection
        Rs = New Recordset
        ' The trailing semicolon in Mdb separates Data Source from the password property in the
        ' connection string built next.
        Mdb = AlldtaDir & "FLDTITLE.MDB;"
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")

        ' A client-side cursor makes RecordCount return the real number of rows, which both
        ' thresholds below depend on. A server-side dynamic cursor can report -1 instead.
        Rs.CursorType = CursorTypeEnum.adOpenDynamic
        Rs.LockType = LockTypeEnum.adLockOptimistic
        Rs.CursorLocation = CursorLocationEnum.adUseClient

        Rs.ActiveConnection = Conn

        ' SELECT * returns columns in table order, so Fields(0), Fields(1) and Fields(2) below are
        ' ITMREC, TITLE and CNTRA.
        Rs.Source = "SELECT * FROM FIELDTITLE ORDER BY TITLE"
        Rs.Open()

        ' The threshold equals the ten rows in this block. The check looks only at the count, not
        ' at which titles are present.
        If Rs.RecordCount < 10 Then
            Rs.AddNew()
            ' ITMREC comes from the recordset's current row count plus one, so each seeded row
            ' gets a rising number.
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "NBR"
            Rs.Fields(2).Value = "原廠編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "OURNBR"
            Rs.Fields(2).Value = "公司編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "FCTYNBR"
            Rs.Fields(2).Value = "工廠編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "PINBR"
            Rs.Fields(2).Value = "客戶編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "PRONBR"
            Rs.Fields(2).Value = "生產編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "MATNBR"
            Rs.Fields(2).Value = "物料編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "BRAND"
            Rs.Fields(2).Value = "廠牌"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "MODELA"
            Rs.Fields(2).Value = "文字型式"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "MODELB"
            Rs.Fields(2).Value = "數字型式"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "YEA"
            Rs.Fields(2).Value = "年份"
            Rs.Update()
        End If

        ' 38 is the ten rows above plus the 28 in this block. An empty table gets 10 rows from the
        ' first block, which makes RecordCount 10, so this block runs too and ends at 38. A table
        ' with, say, 20 rows gets all 28 appended, for 48.
        If Rs.RecordCount < 38 Then
            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "ITMREC"
            Rs.Fields(2).Value = "序號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "CODE"
            Rs.Fields(2).Value = "代碼"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SIMPNAME"
            Rs.Fields(2).Value = "簡名"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "NAME"
            Rs.Fields(2).Value = "全      名"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "ADD1"
            Rs.Fields(2).Value = "地   址  (1行)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "ADD2"
            Rs.Fields(2).Value = "地   址  (2行)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "TEL1"
            Rs.Fields(2).Value = "電 話 (1)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "TEL2"
            Rs.Fields(2).Value = "電 話 (2)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "FAX1"
            Rs.Fields(2).Value = "傳 真 (1)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "FAX2"
            Rs.Fields(2).Value = "傳 真 (2)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "MAILCODE"
            Rs.Fields(2).Value = "郵區"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "EMAIL1"
            Rs.Fields(2).Value = "電子信箱 (1)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "EMAIL2"
            Rs.Fields(2).Value = "電子信箱 (2)"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "UNINBR"
            Rs.Fields(2).Value = "統一編號"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "BOSS"
            Rs.Fields(2).Value = "負責人"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "MAKER"
            Rs.Fields(2).Value = "業務經辦"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHIP"
            Rs.Fields(2).Value = "船務經辦"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "AREA"
            Rs.Fields(2).Value = "主要銷售區"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK1"
            Rs.Fields(2).Value = "嘜頭 1 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK2"
            Rs.Fields(2).Value = "嘜頭 2 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK3"
            Rs.Fields(2).Value = "嘜頭 3 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK4"
            Rs.Fields(2).Value = "嘜頭 4 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK5"
            Rs.Fields(2).Value = "嘜頭 5 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK6"
            Rs.Fields(2).Value = "嘜頭 6 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK7"
            Rs.Fields(2).Value = "嘜頭 7 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK8"
            Rs.Fields(2).Value = "嘜頭 8 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK9"
            Rs.Fields(2).Value = "嘜頭 9 行"
            Rs.Update()

            Rs.AddNew()
            Rs.Fields(0).Value = Rs.RecordCount + 1
            Rs.Fields(1).Value = "SHMK10"
            Rs.Fields(2).Value = "嘜頭 10 行"
            Rs.Update()

        End If
        ' Both branches are empty, so whatever code is pending, control falls through to the
        ' closes below, and Err is not cleared.
        If Err.Number = -2147217857 Then

        Else

        End If
        ' Rs and Conn are closed before returning. Cat still holds its connection to FLDTITLE.MDB.
        Rs.Close()
        Conn.Close()
    End Sub
End Module
