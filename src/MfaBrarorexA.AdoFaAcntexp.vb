''' <summary>
''' Makes sure a password-protected Jet database file exists and holds a table named TABLE1 with a
''' fixed set of columns and indexes. If no file is found at the built path, an ADOX catalog creates
''' it and its connection is closed at once. The file is then reopened through an ADODB connection
''' attached to a fresh catalog. A table is defined in memory, with every column made nullable and
''' seven single-column indexes, and then appended. DbsName, TblName, strConn, Cat, CatConn, tbl and
''' PSWD are shared variables that this routine sets and then releases, and errors after the
''' connection opens are skipped rather than raised.
''' </summary>
Module MfaBrarorexA
    Public Sub AdoFaAcntexp()
        '************************************************************
        DbsName = OFaAcntDir & MFA & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when nothing matches, so the file is created only when
        ' missing and an existing file with its data is left alone.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            ' Create both makes the file and opens a connection to it through the catalog.
            Cat.Create(strConn)  'Creating database 
            ' The connection Create opened is closed here so the file is not left held while a new
            ' connection is opened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        ' Attaching the open connection lets the catalog read and change the schema of this file.
        Cat.ActiveConnection = CatConn 'creating tables 
        ' From here to the end of the routine any failing statement is skipped, and Err keeps the
        ' most recent error, so failed column, index or table appends do not stop execution.
        On Error Resume Next
        tbl = New ADOX.TableClass
        Dim ndx As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For fixed-length types such as adInteger and adDate the size argument does not bound
            ' the value. For adVarWChar it is the maximum character count, so CODE holds at most 8
            ' characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)

            ' Thirty remark columns of up to 75 characters each follow.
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

            ' Twenty columns named PK01 to PK20 are added, each up to 16 characters.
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

            ' Ten columns named ST01 to ST10 are added, each up to 16 characters.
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
            ' CHOS1 and CHOS2 each hold a single character.
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The loop runs from 0 to Count - 1, so it covers every column appended above. It must
            ' come after the last Append, because a column added later would keep the default
            ' attributes and would not be nullable.
            For ndx = 0 To tbl.Columns.Count - 1
                ' Assigning Attributes replaces the whole flag set with adColNullable alone, which
                ' lets rows be inserted with any column left empty.
                .Columns.Item(ndx).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each call creates an index named after the single column it covers. No Unique or
            ' PrimaryKey property is set, so duplicate values remain allowed in these columns.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("PKNO", "PKNO")
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("ODRDTE", "ODRDTE")
            .Indexes.Append("DELDTE", "DELDTE")
            .Indexes.Append("SENDDATE", "SENDDATE")
        End With
        ' Nothing is written to the file until this call. If it fails, for example because the
        ' table already exists, the error is skipped and Err holds its number.
        Cat.Tables.Append(tbl)
        ' Only this specific error number is tested. Both branches release the table object, close
        ' the connection and drop the catalog in the same order, so the file is let go whether or
        ' not the append succeeded.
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
        End If
    End Sub

End Module
