' Sets up a password-protected Jet database named AAPCodeBAL.MDB in the folder OTemAcntDirAPA and
' makes sure its TABLE1 has the expected layout. The routine first creates an ACCOUNT subfolder
' and an empty database file if either is missing, then opens the file through an ADOX catalog. It
' builds a full table definition in memory, with its columns and indexes, and tries to append it.
' If TABLE1 already exists, it upgrades that table instead: it drops a set of legacy columns and
' adds TAXPCNT. All state, such as Cat, CatConn, tbl, the indx variables, AA1, DbsName and PSWD,
' lives in module-level variables shared with the rest of APMOD.
Partial Module APMOD

    Public Sub AdoOdrAcntAPCodeBAL()
        ' This is the one loop counter for the column loops below; ADOX accepts it as a numeric
        ' collection index.
        Dim l As Double
        ' Dir with vbDirectory returns an empty string when the folder is absent, so the folder is
        ' created only once; Trim guards against stray spaces.
        If Trim(Dir(OTemAcntDirAPA & "ACCOUNT", vbDirectory)) = "" Then
            MkDir(OTemAcntDirAPA & "ACCOUNT")
        End If
        ' The database file sits directly in OTemAcntDirAPA, not inside the ACCOUNT folder created
        ' above.
        DbsName = OTemAcntDirAPA & "AAPCodeBAL.MDB"
        ' The upgrade branch below refers to the table by the literal "TABLE1" rather than
        ' TblName, so a rename must change both places.
        TblName = "TABLE1"
        ' The file is created only when Dir finds no file; an existing database, whatever its
        ' contents, is opened as it is and handled by the append/upgrade logic.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes a new, empty MDB protected by PSWD; the same password must be
            ' supplied when the file is reopened.
            Cat.Create(strConn)
            ' This closes the connection that Create opened, so the file is not still held by the
            ' discarded catalog when a fresh connection opens it below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        ' The empty user and password arguments rely on the Jet database password in the string;
        ' -1 asks for no special connect option, so Open returns only once connected.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' From here on, a failing statement is skipped rather than thrown. A bad column or index
        ' in the definition therefore surfaces, if at all, only when the table is appended.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            ' Jet gives adDouble and adDate columns a fixed storage size, so the size argument
            ' only limits adVarWChar columns, where it is the maximum character count.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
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
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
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

            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)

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

            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)

            '20160823
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ODRLANG", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            '----------20200310----------
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)
            '20200802
            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)
            '20200804
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)
            ' Every column is marked nullable while the definition is still in memory; this has to
            ' happen before the table is appended, after which these attributes are no longer set
            ' this way.
            For l = 0 To tbl.Columns.Count - 1
                .Columns(l).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next


            ' None of the indexes sets Unique or PrimaryKey, so each one only speeds lookups and
            ' ordering. Duplicate ITMREC, PINUMBER or CODE values are still accepted.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE")
            End With
            tbl.Indexes.Append(indx3)

            ' In a composite index, the column order is the key order. Lookups on ARDATEW match
            ' ARDATE first and then WATERNO, so a seek supplies values in that order.
            indx4 = New ADOX.Index
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE")
                .Columns.Append("WATERNO")
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
            End With
            tbl.Indexes.Append(indx5)

            indx6 = New ADOX.Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE")
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx6)

            ' ARDATEC keys on ARDATE, then ARDATEPOSI, then CODE. A seek on it takes a date first,
            ' for example date plus position plus code, not code first.
            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSI")
                .Columns.Append("CODE")
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO")
                .Columns.Append("ARDATEPOSINO")
            End With
            tbl.Indexes.Append(indx8)

            indx9 = New ADOX.Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx9)

            indx10 = New ADOX.Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC")
                .Columns.Append("ARDATEPOSINO")
            End With
            tbl.Indexes.Append(indx10)

            indx11 = New ADOX.Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx11)

            ' indx4 is reused here; its earlier ARDATEW index was already appended to tbl, so
            ' reassigning the variable does not replace it.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx4)


            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4")
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            tbl.Indexes.Append(indx13)

            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8")
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            tbl.Indexes.Append(indx14)

            indx15 = New ADOX.Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            tbl.Indexes.Append(indx15)

            indx16 = New ADOX.Index
            With indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE")
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            tbl.Indexes.Append(indx16)

        End With

        Err.Clear()
        ' This single append writes the whole definition, columns and indexes, into the MDB. Under
        ' Resume Next, a failure leaves Err set instead of throwing.
        Cat.Tables.Append(tbl)

        ' This branch is the upgrade path for a TABLE1 that already exists. Err is cleared just
        ' before the table append, so the code tested here is the append's own. Any other error
        ' code skips the upgrade and falls through to the normal close, which raises it again.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped because the existing table is changed column by
            ' column instead of replaced, which keeps its rows.
            tbl = Nothing
            AA1 = ""
            ' The column list is scanned by name. AA1 serves as a found flag and is reset before
            ' each scan and again at the end.
            For l = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(l).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next
            ' PK01 alone marks the table as an old layout; once it is seen, all thirty PK and ST
            ' columns are deleted. A missing one among them is skipped silently under Resume Next.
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
            AA1 = ""
            ' A second scan decides whether TAXPCNT still has to be added. This makes the upgrade
            ' repeatable: a table that already has it is left unchanged.
            For l = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                '20160823
                If Cat.Tables("TABLE1").Columns.Item(l).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            ' Only TAXPCNT is added to an existing table. Columns that appear in the definition
            ' above but not in an older TABLE1 (for example CDLR or WATERNO8) are not added by
            ' this branch.
            If AA1 <> "HAVE" Then
                ' The column is built standalone and given its type, size and nullable attribute
                ' before it is appended, because that is when ADOX applies them.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The Jet provider property is reached through the appended column in the table's
                ' collection, so it is set only after the append; -1 is True.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            AA1 = ""
            ' The upgrade path closes its own connection and returns early, so the error handling
            ' below the branch never sees the table-exists error.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If

        ' The append's error number and description are copied first, so that cleanup calls still
        ' running under Resume Next cannot overwrite what is reported.
        Dim AppendErrNo As Integer = Err.Number
        Dim AppendErrDesc As String = Err.Description
        tbl = Nothing

        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        If AppendErrNo <> 0 Then
            ' Resume Next has to be switched off here; otherwise the Err.Raise below would be
            ' swallowed instead of reaching the caller.
            On Error GoTo 0
            ' The error is raised again only after the connection is closed and the catalog
            ' released, so a failed append does not leave the database open.
            Err.Raise(AppendErrNo, , AppendErrDesc)
        End If
    End Sub

End Module
