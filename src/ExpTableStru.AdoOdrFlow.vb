' Creates Access (Jet 4.0) database files and their tables on demand so that later code can open
' them. Each routine writes a path and table name into the shared DbsName and TblName variables.
' When Dir finds no file, it creates the .MDB through an ADOX catalog. It then opens an ADODB
' connection, binds the catalog to it and appends a table definition built in memory. Errors are
' suppressed with On Error Resume Next while the table is built, and after the append one specific
' error number ends the routine quietly. The shared Cat, CatConn and tbl variables are reassigned
' by every routine, so overlapping calls would interfere with each other.
Imports ADODB
Imports ADOX
Imports JRO
Imports Microsoft.Office.Interop
Imports System.data.oledb
Imports System.IO
Module ExpTableStru
    '载入相关资料表,相关子程序
    Public Sub AdoOdrFlow()
        ' The order database lives in the account directory AcntDir, so each account folder gets
        ' its own ODRFLOW.MDB.
        DbsName = AcntDir + "ODRFLOW.MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when the file does not exist, so the database is created
        ' only on first use.
        If Trim(Dir(DbsName)) = "" Then
            ' The same password PSWD is used both to create and to open the file, so the two
            ' connection strings must agree or the open below fails.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Releasing the catalog after Create lets the new file be opened again through the
            ' connection below.
            Cat = Nothing
        End If
        ' The catalog is bound to an explicit ADODB connection so that the connection can be
        ' closed deliberately once the table has been appended.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" +
                    DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        ' From here on errors are swallowed: the column, index and table appends all continue even
        ' if one fails, and Err is inspected only after Cat.Tables.Append.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar columns the size is the maximum character count, so CODE, for
            ' example, holds up to 14 characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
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
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)

            'CheckOut
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT", ADOX.DataTypeEnum.adDate, 10)

            ' The 2 and 3 groups repeat the same five-column layout with matching types and sizes,
            ' so a width change in one group should be mirrored in the others.
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT2", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("CHKNB3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN3", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN3", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT3", ADOX.DataTypeEnum.adDate, 10)
            'CheckOut

            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)
            ' The MRK flag columns hold at most 2 characters, and CHOS1 and CHOS2 hold a single
            ' character.
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("NTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NTNETAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FSTKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NTTARAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NTTSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NLSHPDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ACNTER", ADOX.DataTypeEnum.adVarWChar, 15)

            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Every column is marked nullable so that rows can be inserted with only some fields
            ' filled. This loop must stay after the last Columns.Append, or any column appended
            ' later keeps its default attributes.
            For ii As Double = 0 To .Columns.Count - 1
                .Columns(ii).Attributes = ColumnAttributesEnum.adColNullable
            Next

            ' The indexes are attached to tbl before the table itself is appended, so the table
            ' and its indexes are created in one step. None of them sets Unique or PrimaryKey, so
            ' duplicate keys are allowed.
            indx0 = New ADOX.Index
            With indx0

                ' This composite key orders rows by PINUMBER and then by PKNO within each
                ' PINUMBER.
                .Name = "PINUMBERPKNO"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1

                .Name = "SENDDATECODE"
                .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                ' SortOrder is set through the index's own Columns collection, so this line must
                ' follow the Append. Dates then sort newest first within each index entry.
                .Columns("SENDDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2

                ' This index mirrors SENDDATECODE with the keys swapped: rows group by CODE, and
                ' within one code the most recent SENDDATE comes first.
                .Name = "CODESENDDATE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns("SENDDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3

                ' PKNO and ITMREC also get single-column indexes, each named after its column.
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4

                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

        End With
        ' This single append sends the whole definition, including every column and index. Under
        ' Resume Next, execution continues to the error check whatever the outcome.
        Cat.Tables.append(tbl)

        ' On this one error number the routine releases the table, connection and catalog and
        ' returns, so FirstOPenFile is skipped.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            ' The error is saved in a local first because CatConn.Close still runs under Resume
            ' Next and could overwrite Err. The saved exception is rethrown only after the
            ' connection has been closed.
            Dim appendErr As Exception = Nothing
            If Err.Number <> 0 Then appendErr = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            On Error GoTo 0
            If appendErr IsNot Nothing Then Throw appendErr
            ' This line is reached only when the append raised no error, so FirstOPenFile runs
            ' only right after the table is newly created.
            FirstOPenFile()
        End If

    End Sub
    '载入相关资料表,相关子程序
    Public Sub AdoFtpFile()
        ' This routine follows the same create-then-append flow as AdoOdrFlow, but the file sits
        ' in OperDir and holds a single FTPDIR table of text columns.
        DbsName = OperDir + "FTPFILE.MDB"
        TblName = "FTPDIR"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" +
                    DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' FTPURL allows up to 100 characters, each directory column allows 50, and DEPT allows
            ' 2.
            .Columns.Append("FTPURL", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("WEBPICDIR", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("WEBMDBDIR", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("WEBDBFDIR", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("WEBDOCDIR", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            For ii As Double = 0 To .Columns.Count - 1
                .Columns(ii).Attributes = ColumnAttributesEnum.adColNullable
            Next
        End With
        Cat.Tables.append(tbl)
        ' On this error number the routine returns after releasing only the catalog reference.
        If Err.Number = -2147217857 Then
            Cat = Nothing
            Exit Sub
        Else
            Cat = Nothing
            ' Any other error is rethrown after On Error GoTo 0 restores normal handling, so
            ' callers see append failures. No follow-up routine runs on success here.
            If Err.Number <> 0 Then
                Dim appendErr As Exception = Err.GetException()
                On Error GoTo 0
                Throw appendErr
            End If
        End If
    End Sub
    Public Sub AdoFtpPiQtMdb()

    End Sub

    ''' <summary>
    ''' Creates the product-key database and its REGDATA table when absent, using a fixed password
    ''' string in both connection strings rather than PSWD.
    ''' </summary>
    Public Sub TstKeyFile()
        If TST = "Y" Then
            DbsName = "C:\TOPEXP\PRODUCTKEY.MDB"
        Else
            DbsName = "C:\TOPEXP\PRODUCTKEY.MDB"
        End If
        TblName = "REGDATA"
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";" +
                        "Jet OLEDB:Database Password=" + "YOUR_KEY_DB_PASSWORD" + ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" +
                    DbsName + ";Jet OLEDB:Database Password=" + "YOUR_KEY_DB_PASSWORD" + ";")
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' REGKEY is the table's only column and holds up to 24 characters.
            .Columns.Append("REGKEY", ADOX.DataTypeEnum.adVarWChar, 24)
            For ii As Double = 0 To .Columns.Count - 1
                .Columns(ii).Attributes = ColumnAttributesEnum.adColNullable
            Next
        End With
        Cat.Tables.append(tbl)
        ' Both branches release the table, connection and catalog in the same way, and neither
        ' rethrows, so the routine returns normally whatever the outcome of the append.
        If Err.Number = -2147217857 Then
            tbl = Nothing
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
