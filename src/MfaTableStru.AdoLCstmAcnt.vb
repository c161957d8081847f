' Makes sure a password-protected Jet database, whose file name is built from LcstmAcntDir and
' MFA, exists and holds a table TABLE1 with a fixed layout of customer, order, amount, cheque,
' remark and flag columns. AdoLCstmAcnt creates the .MDB file through an ADOX catalog only when
' Dir$ cannot find it. It then reopens the file through a separate ADODB connection and builds the
' table definition in memory before appending it. All work goes through module-level variables
' (DbsName, TblName, strConn, Cat, CatConn, tbl), which it overwrites and releases, plus PSWD,
' LcstmAcntDir and MFA, which are set elsewhere. Running it against an existing file keeps the
' file, because errors after the table is built are suppressed.
Partial Module MfaTableStru
    ''' <summary>
    ''' Returns nothing and reports no outcome to the caller; it ends by closing its connection
    ''' whether or not TABLE1 was added.
    ''' </summary>
    Public Sub AdoLCstmAcnt()
        '建立庫存成批帳 但年度不同
        DbsName = LcstmAcntDir & MFA & ".MDB"
        TblName = "TABLE1"
        ' Dir$ returns an empty string when no normal file matches DbsName, so the database is
        ' created only when the file is absent and an existing file is never recreated.
        If Trim$(Dir$(DbsName, vbNormal)) = "" Then
            ' The password in this connection string becomes the database password of the new
            ' file, so the later open must pass the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)         '建立資料庫
            ' Catalog.Create leaves the catalog holding an open connection, and closing it here
            ' releases the file before the next connection opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to CatConn lets the exit code close the file through CatConn after
        ' the table is written.
        Cat.ActiveConnection = CatConn
        ' From here on any runtime error is skipped and execution continues with the next
        ' statement, so a failing column, index or table append does not stop the routine.
        On Error Resume Next
        ' The table is assembled detached, and nothing reaches the database file until
        ' Cat.Tables.Append below.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The third argument is the defined size; for the adVarWChar columns it is the maximum
            ' text length, for example up to 14 characters in CSTM and 8 in CSTMSNME.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)

            ' Money and rate values from here to NOPAYAMT are all stored as Double.
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10) '重算/折讓-PDCNTAMT../
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)

            ' Cheque data repeats in four sets with the same text widths: the A-suffixed set has
            ' no date column, while sets 1, 2 and 3 each add one.
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            '1
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT", ADOX.DataTypeEnum.adDate, 10)
            '2
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT2", ADOX.DataTypeEnum.adDate, 10)
            '3
            .Columns.Append("CHKNB3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN3", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT3", ADOX.DataTypeEnum.adDate, 10)

            ' These three Double columns follow the cheque sets and are separate from PAIDAMT and
            ' NOPAYAMT above.
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '暫付
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '暫付兌現
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10) '暫付

            '年度統計表
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)

            ' Transfer entries come in pairs, each Double amount followed by a 10-character remark
            ' column, and TOTIN and TOTOUT follow as Double columns.
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10) '存入款/罰款:+-->暫付.
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10) '存入款/罰款:+-->暫付.
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10) '存入款/罰款:-+-->正式付款.
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10) '存入款/罰款:-+-->正式付款.
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10) '存入罰款:-+-->暫付.
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10) '存入罰款:-+-->暫付.
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10) '存入罰款:->正式付款.
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10) '存入罰款:->正式付款.
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10) '總轉入
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10) '總轉出

            ' The four mark columns hold at most two characters each, while BATCH is numeric.
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)

            ' The thirty remark columns each allow 75 characters, and the PK and ST columns after
            ' them allow 16.
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)

            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST10", ADOX.DataTypeEnum.adVarWChar, 16)

            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Count is read after every column above has been appended, so the loop from 0 to
            ' Count-1 covers all of them, including CHOS1 and CHOS2. Marking each one
            ' adColNullable lets a row leave any field empty.
            For I As Integer = 0 To (tbl.Columns.Count - 1)
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each Indexes.Append takes an index name and then a column, giving single-column
            ' indexes on ITMREC, CSTM, PROODR, PKNO and the three date columns. The index on
            ' SENDDATE is named SENDATE, so any reference to it by name must use that spelling.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("CSTM", "CSTM")
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("PKNO", "PKNO")
            .Indexes.Append("SENDATE", "SENDDATE")
            .Indexes.Append("ODRDTE", "ODRDTE")
            .Indexes.Append("DELDTE", "DELDTE")
        End With
        ' This writes the definition into the file. If a table named TABLE1 already exists the
        ' append raises an error, which On Error Resume Next skips, so the existing table and its
        ' rows stay as they are.
        Cat.Tables.Append(tbl)
        ' Both branches release tbl, close CatConn and clear Cat in the same way, so whatever
        ' Err.Number holds, the routine ends with its connection to the database file closed.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If
    End Sub
End Module
