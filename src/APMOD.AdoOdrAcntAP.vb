' Rebuilds a password-protected Jet .MDB work file named after PINO and defines the table TABLE1
' in it through ADOX. AdoOdrAcntAP deletes any earlier file, creates a new empty database, opens
' its own ADODB connection, then builds every column and index on a detached table object before
' one append to the catalog. It works through variables declared outside this routine: the
' directory paths, PINO, PSWD, and the Cat, CatConn, tbl and index objects it sets and releases.
' One specific append error code leads to an in-place column upgrade of an existing TABLE1. Any
' other append error is raised to the caller after the connection is closed.
Partial Module APMOD
    Sub AdoOdrAcntAP()
        ' II is both the loop counter and the column position used with Columns(II), running from
        ' 0 to Count - 1.
        Dim II As Double
        ' Dir with vbDirectory returns the folder name when it exists, so an empty trimmed result
        ' means the folder is missing and MkDir runs only in that case.
        If Trim(Dir(OTemAcntDirAPA & "APTEMPFILE", vbDirectory)) = "" Then
            MkDir(OTemAcntDirAPA & "APTEMPFILE")
        End If
        ' The name is plain concatenation, so the directory value must end with a path separator;
        ' for example "C:\TMP\" and PINO "A001" give "C:\TMP\A001.MDB".
        DbsName = OTemAcntDirAP & PINO & ".MDB"
        ' Kill runs before On Error Resume Next is turned on, so a file that cannot be deleted
        ' raises straight to the caller and no table is built.
        If Trim(Dir(DbsName, vbNormal)) <> "" Then
            Kill(DbsName)
        End If
        TblName = "TABLE1"
        ' Because any earlier file was just removed, this block normally runs on every call and
        ' starts from an empty database.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' Catalog.Create makes the new MDB file with the Jet 4.0 provider and sets PSWD as its
            ' database password; later opens must give the same password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closes the connection that Create opened, so the file is held only by the separate
            ' connection opened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The connection string is rebuilt here with the same provider, path and password rather
        ' than reusing strConn.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' With an open connection as ActiveConnection, table and index changes made through Cat
        ' are written into this MDB file.
        Cat.ActiveConnection = CatConn
        ' From here on a failing step is skipped without notice; failures while defining columns
        ' or indexes are cleared before the append, so only the append's error is examined.
        On Error Resume Next
        ' ParentCatalog is set before the name and columns so the table can use the Jet provider's
        ' own properties while it is still detached.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Columns are created in this order; the nullable loop further down reaches them by
            ' position.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            ' For adVarWChar the size is the maximum number of characters, so CODE holds up to 14.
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
            ' RMK01 to RMK30 are thirty text fields of up to 75 characters each.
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
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)
            'Taiwan
            .Columns.Append("ODRLANG", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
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

            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)

            '8090H
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)

            ' This loop covers only the columns appended above it, so a new column must be
            ' appended before this point to be made nullable too.
            For II = 0 To tbl.Columns.Count - 1
                .Columns(II).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Unique and PrimaryKey are left at their defaults, so this index and the others below
            ' accept duplicate values.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                ' Each column name given to an index must match a column appended above.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4
                ' In a composite index the column order sets the sort order: rows are ordered by
                ' ARDATE first, then by WATERNO within each date.
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New ADOX.Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)
            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx8)

            indx9 = New ADOX.Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx9)

            indx10 = New ADOX.Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx10)

            indx11 = New ADOX.Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx11)

            ' indx4 is reused; its first index, ARDATEW, was already appended to tbl.Indexes, so
            ' both ARDATEW and CODEARMO stay in the table.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)

            ' WATERNO with WATERITMREC orders the rows of each WATERNO value by WATERITMREC.
            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx13)

            '8090H
            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)

            ' PKNOPIODR extends PKNOPI with PKODR, and CODEPKNOPIODR below puts CODE in front of
            ' the same three columns.
            indx15 = New ADOX.Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx15)

            indx16 = New ADOX.Index
            With indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx16)

        End With
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Err is cleared just before the table append, so this reads the append's own error. Only
        ' this exact code leads to the column upgrade; any other code, or none, takes the Else
        ' path, which raises any other error again after the cleanup.
        If Err.Number = -2147217857 Then
            ' The new definition is dropped here; the existing table is changed in place through
            ' Cat.Tables("TABLE1").
            tbl = Nothing
            ' AA1 acts as a found flag: it is set to "HAVE" when a column with the wanted name
            ' turns up during the scan.
            AA1 = ""
            ' The scan runs over every column by position and does not stop at a match, so the
            ' flag ends as "HAVE" if any column is named PK01.
            For II = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(II).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next
            ' Only PK01 is tested, yet all twenty PK and ten ST columns are deleted; under Resume
            ' Next, deleting a column that is absent is skipped and the next delete still runs.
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
            ' The flag is reset so that the PK01 result cannot count as finding TAXPCNT.
            AA1 = ""
            For II = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(II).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            ' TAXPCNT is added only when missing, so running this path on a table that already has
            ' it leaves the column unchanged.
            If AA1 <> "HAVE" Then
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                ' Type and size match the TAXPCNT definition in the new-table columns above, so
                ' both paths end with the same column.
                colTax.DefinedSize = 7
                ' The attribute is set before the append because the nullable loop above applied
                ' only to the new table object, not to this column.
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The property is set through the appended column in the catalog; -1 is True, and
                ' a failure here is passed over under Resume Next.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' The flag is cleared so "HAVE" does not stay in the shared variable after this
            ' routine.
            AA1 = ""
            ' Both paths close and release the connection and catalog, so no connection stays open
            ' on the MDB file after the call.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The append's error number and text are saved first, because the cleanup steps under
            ' Resume Next could change Err before it is raised again.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            ' Cleanup runs on success and failure alike, before any error is raised.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Zero means the append succeeded, so the routine returns with the new table built and
            ' raises nothing.
            If AppendErrNo <> 0 Then
                ' Resume Next is switched off so that the Raise below reaches the caller instead
                ' of being skipped.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
            Return
        End If
    End Sub
End Module
