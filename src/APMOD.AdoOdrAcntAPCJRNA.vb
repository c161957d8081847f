' Makes sure the password-protected Jet database AAPJRN.MDB and its single table TABLE1 exist,
' creating them on first use and upgrading an existing table in place. The steps run in a fixed
' order: create the database file if absent, open an ADODB connection and bind it to an ADOX
' catalog, build the full table definition with its indexes in memory, then try to append it. A
' "table already exists" failure from that append switches to an upgrade path that drops an old
' column set and adds TAXPCNT when it is absent. Any other failure is raised again after the
' connection is closed. The catalog, connection and table objects are held in variables outside
' this procedure and are released before it returns.
Imports ADODB
Partial Module APMOD
    ''' <summary>
    ''' Takes no arguments and relies on OTemAcntDirAPA and PSWD being set first. OTemAcntDirAPA is
    ''' joined to file and folder names with no separator added, so any separator must already be
    ''' part of its value.
    ''' </summary>
    Public Sub AdoOdrAcntAPCJRNA()
        Dim i As Double
        ' Dir$ with vbDirectory returns an empty string when the folder is missing, and only then
        ' is ACCOUNT created. The database below is placed directly in OTemAcntDirAPA, not in this
        ' subfolder.
        If Trim(Dir$(OTemAcntDirAPA & "ACCOUNT", vbDirectory)) = "" Then MkDir(OTemAcntDirAPA & "ACCOUNT")
        DbsName = OTemAcntDirAPA & "AAPJRN.MDB"
        TblName = "TABLE1"
        ' An existing file is left as it is, with its data; only a missing file is created. Errors
        ' here are not suppressed yet, because On Error Resume Next comes later, so a failed
        ' Create reaches the caller.
        If Trim(Dir$(DbsName)) = "" Then  'DB not exist
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & DbsName & _
                 ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' The new file gets the same PSWD that the Open below uses, so both connection strings
            ' must stay in step or the later Open fails.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closes the connection that Create opened, so that the file is reopened only through
            ' CatConn below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' The catalog is bound to an explicitly opened connection so that every exit path below
        ' can close that same connection.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                     ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here until On Error GoTo 0 in the Else branch, every failing statement is skipped
        ' silently. This covers column and index appends, column deletes and property sets, so a
        ' bad definition line does not stop the procedure.
        On Error Resume Next
        ' The table is only built in memory here. Nothing reaches the database until
        ' Cat.Tables.Append after the With block.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            'from odr to pkg
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            'from pkg to odr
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

            'invoices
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
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)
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
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)

            ' Marks every column appended above as nullable by overwriting its Attributes, so
            ' inserts may leave any field empty. A column added later in the list is covered
            ' automatically because the loop runs to Columns.Count.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' None of the indexes below sets Unique or PrimaryKey, so all of them are lookup
            ' indexes that allow duplicate keys. In the multi-column ones, the first column
            ' appended is the leading sort key.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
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
                .Name = "ARDATEW"
                ' The Index object is created and appended to tbl under the name ARDATEW. The same
                ' variable is reused later for CODEARMO.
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

            ' indx4 now points to a fresh Index object. ARDATEW was already appended to tbl above
            ' and is unaffected, so the table ends up with both indexes.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                'code + ardateposino + ardateposili
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx13)

            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)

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

        ' Drops any error left from the column and index definitions above, so that the test below
        ' reflects only the outcome of Append. For example, on a fresh database Err.Number stays
        ' 0, and on a later run it holds the table-exists code.
        Err.Clear()
        ' On a database that already has TABLE1, this Append fails and the table is left
        ' untouched. The existing layout is then adjusted below instead of being replaced.
        Cat.Tables.Append(tbl)
        ' The hex literal is a signed 32-bit Integer, -2147217857, which matches how Err.Number
        ' reports it. The code treats this error code as the table already existing. Any other
        ' error, or none, goes to the Else branch, which closes the connection and raises any
        ' other error again.
        If Err().Number = &H80040E3F Then

            ' On the upgrade path the in-memory definition is discarded. Of the columns and
            ' indexes defined above, only TAXPCNT is ever added to an existing table; any other
            ' new column must be added here explicitly in the same way.
            tbl = Nothing

            AA1 = ""
            ' Only the presence of PK01 decides whether all thirty PK and ST columns are deleted.
            ' If a table has PK01 but no ST columns, the PK deletes succeed and each failing ST
            ' delete is skipped under Resume Next.
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(i).Name = "PK01" Then AA1 = "HAVE"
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

            AA1 = ""
            ' A table created by the definition above already has TAXPCNT, so this branch only
            ' adds it to tables that lack it.
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(i).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            If AA1 <> "HAVE" Then
                ' A Column object is used instead of Columns.Append with a name, so that
                ' Attributes can be set to nullable before the column is added. This matches the
                ' columns of a newly created table.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' -1 is the Boolean True value expected by the Jet column property. Any failure of
                ' this line is skipped under Resume Next.
                Cat.Tables("TABLE1").Columns.Item("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If


            ' Clears the marker and closes the connection, so the database file is not left open
            ' after the upgrade.
            AA1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Err is read before Close, because a failing Close under Resume Next would replace
            ' the number and description of the Append error.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A value of 0 means the Append succeeded and TABLE1 was just created, which is the
            ' normal first-run case, so nothing is raised. Any other code is passed on to the
            ' caller.
            If AppendErrNo <> 0 Then
                ' Resume Next must be switched off first; otherwise the raised error would itself
                ' be skipped and the caller would never see it.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If

    End Sub

End Module
