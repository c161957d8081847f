' Builds or upgrades an Access (Jet) accounting database file holding a single table, TABLE1, that
' carries order, payment, cheque, invoice, remark and quantity columns. AdoLOdrAcnt chooses the
' file path from the shared globals TODES, PINO and PINO2. It creates the password-protected file
' with ADOX if the file is missing, then tries to append a freshly defined TABLE1. If that append
' fails with one particular error number, it uses the existing TABLE1 instead: it adds the
' quantity columns when they are absent and, when MTN is "Y", rebuilds the indexes. Every path
' ends by closing the connection and setting the shared Cat, CatConn and tbl to Nothing.
Partial Module MfaTableStru
    Public Sub AdoLOdrAcnt()
        ' TODES picks the file. With PINO = "A01", "TEM" gives OTemAcntDir & "A01.MDB", "ACNT"
        ' gives LOdrAcntDir & PINO2 & ".MDB", and any other value gives LOdrAcntDir & "A01.MDB".
        ' The table name is always TABLE1.
        If TODES = "TEM" Then
            DbsName = OTemAcntDir & PINO & ".MDB"
            ' In the TEM case any existing file is deleted first. The check below then always
            ' finds it missing and creates an empty database, so a temporary file never keeps rows
            ' from an earlier run.
            If (Trim(Dir(DbsName, vbNormal)) <> "") Then Kill(DbsName)
            TblName = "TABLE1"
        ElseIf TODES = "ACNT" Then
            DbsName = LOdrAcntDir & PINO2 & ".MDB"
            TblName = "TABLE1"
        Else
            DbsName = LOdrAcntDir & PINO & ".MDB"
            TblName = "TABLE1"
        End If
        ' The file is created only when Dir finds nothing at the path. The new database is
        ' protected with the password in PSWD, and every later connection must supply that same
        ' password.
        If (Trim(Dir(DbsName, vbNormal)) = "") Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' Catalog.Create leaves its connection open on the new file. Closing it here releases
            ' the file before the second connection below opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        ' This connection is opened with the database password and becomes the catalog's
        ' ActiveConnection. All the table and index changes that follow go through it.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the routine, any failing statement is skipped and execution
        ' continues. This is what lets Cat.Tables.Append fail when TABLE1 cannot be created, and
        ' the error number is then tested below. It also lets a Delete of an index that does not
        ' exist pass without stopping the rebuild.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' ParentCatalog is set before any column is defined, so the Jet provider properties of
            ' the table and its columns can be reached through this catalog.
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDBDate, 10)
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
            .Columns.Append("CHKDT", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT2", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("CHKNB3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM3", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBN3", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT3", ADOX.DataTypeEnum.adDBDate, 10)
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
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adInteger, 2)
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

            ' These 14 quantity columns are the same ones the existing-table branch adds when QPC
            ' is missing. If a column is added here, it must also be added there, or older files
            ' will never get it.
            .Columns.Append("QPC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("APC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QSET", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ASET", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QUNIT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("AUNIT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QKIT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("AKIT", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QDZN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ADZN", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QGRO", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("AGRO", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QBAG", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("ABAG", ADOX.DataTypeEnum.adInteger, 10)

            ' The loop runs over every column appended above and marks each one nullable. A new
            ' row can then leave any field empty.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each Indexes.Append call builds a single-column index named after its column, using
            ' the ADOX defaults. The MTN branch re-creates these same seven names on an existing
            ' table.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("CSTM", "CSTM")
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("PKNO", "PKNO")
            .Indexes.Append("SENDDATE", "SENDDATE")
            .Indexes.Append("ODRDTE", "ODRDTE")
            .Indexes.Append("DELDTE", "DELDTE")
        End With
        ' When this append succeeds, the new table with all its columns and indexes is written to
        ' the file. When it fails, the error is kept in Err for the test on the next line.
        Cat.Tables.Append(tbl)
        ' Only this error number is taken to mean that TABLE1 can be opened as it stands. Any
        ' other outcome, including success, goes to the final Else, which only closes the
        ' connection.
        If Err.Number = -2147217857 Then
            tbl = Nothing : AA1 = ""
            ' QPC is used as the marker for the whole quantity group. If QPC is found, all 14
            ' quantity columns are assumed present. A file written before the group existed has no
            ' QPC, so all 14 are added to it.
            For j As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If (Cat.Tables("TABLE1").Columns(j).Name = "QPC") Then AA1 = "HAVE"
            Next
            If (AA1 <> "HAVE") Then
                tbl = Nothing
                ' The columns are appended straight to the existing table. Each one then gets
                ' Jet's zero-length property set to -1 (True), instead of the nullable attribute
                ' that the new-table path sets.
                Cat.Tables("TABLE1").Columns.Append("QPC", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QPC").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("APC", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("APC").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QSET", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QSET").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ASET", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("ASET").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QUNIT", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QUNIT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("AUNIT", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("AUNIT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QKIT", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QKIT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("AKIT", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("AKIT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QDZN", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QDZN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ADZN", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("ADZN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QGRO", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QGRO").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("AGRO", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("AGRO").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("QBAG", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("QBAG").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ABAG", ADOX.DataTypeEnum.adInteger, 10)
                Cat.Tables("TABLE1").Columns("ABAG").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' AA1 is a shared flag, so it is cleared once the marker check is done and no later
            ' caller sees a leftover "HAVE".
            AA1 = ""
            ' When MTN is "Y", the seven indexes on an existing TABLE1 are dropped and then
            ' appended again under the same names. Because errors are skipped, a missing or failed
            ' index is passed over and the rest are still processed.
            If MTN = "Y" Then
                BB = Cat.Tables("TABLE1").Indexes.Count
                ' The indexes are deleted before they are appended because Indexes.Append fails on
                ' a name that is already in the collection.
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables("TABLE1").Indexes.Delete("CSTM")
                Cat.Tables("TABLE1").Indexes.Delete("PROODR")
                Cat.Tables("TABLE1").Indexes.Delete("PKNO")
                Cat.Tables("TABLE1").Indexes.Delete("SENDATE")
                Cat.Tables("TABLE1").Indexes.Delete("ODRDTE")
                Cat.Tables("TABLE1").Indexes.Delete("DELDTE")
                AA = Cat.Tables("TABLE1").Indexes.Count
                Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC")
                Cat.Tables("TABLE1").Indexes.Append("CSTM", "CSTM")
                Cat.Tables("TABLE1").Indexes.Append("PROODR", "PROODR")
                Cat.Tables("TABLE1").Indexes.Append("PKNO", "PKNO")
                Cat.Tables("TABLE1").Indexes.Append("SENDDATE", "SENDDATE")
                Cat.Tables("TABLE1").Indexes.Append("ODRDTE", "ODRDTE")
                Cat.Tables("TABLE1").Indexes.Append("DELDTE", "DELDTE")
                CC = Cat.Tables("TABLE1").Indexes.Count

                ' After the indexes are rebuilt, the shared table, connection and catalog are
                ' released. Callers must not rely on Cat or CatConn still being usable once this
                ' routine returns.
                tbl = Nothing
                CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Else
                ' When MTN is not "Y", the existing table keeps its indexes unchanged. The only
                ' possible change to it was adding the quantity columns, and the connection is
                ' closed the same way.
                tbl = Nothing
                CatConn.Close() : CatConn = Nothing : Cat = Nothing
            End If
        Else
            ' This branch covers a TABLE1 that was just created and any append failure with
            ' another error number. In both cases the routine only releases the shared objects.
            tbl = Nothing
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        End If
    End Sub
End Module
