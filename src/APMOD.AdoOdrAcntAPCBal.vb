' Makes sure a password-protected Jet database file exists and holds a table named TABLE1 with a
' fixed layout of columns and indexes. The whole table definition is first built in memory and
' then appended to the catalog in a single call. When that append fails with one particular error
' number, the existing table gets a small in-place upgrade: it drops the PK01–PK20 and ST01–ST10
' columns if present and adds TAXPCNT if absent. The routine works entirely through module-level
' variables (path parts, password, catalog, connection, table, index and flag variables) and
' closes and clears its catalog and connection on both branches.
Imports ADOX

Partial Module APMOD
    Sub AdoOdrAcntAPCBal()
        ' Double loop counter, used in each loop over the Columns collection below.
        Dim i As Double

        ' Dir returns an empty string when nothing matches, so the folder is created only on the
        ' first run. With vbDirectory, an existing file of the same name also counts as a match.
        ' Errors from MkDir reach the caller because error trapping is not yet switched off.
        If Trim(Dir(OTemAcntDirAPA & "APTEMPFILECBal", vbDirectory)) = "" Then
            MkDir(OTemAcntDirAPA & "APTEMPFILECBal")
        End If

        ' The database path joins OTemAcntDirAPCBal, MADOPIMORETLE and ".MDB" with no separator
        ' added. For example, "dir\" plus "X1" gives "dir\X1.MDB", so the directory value must
        ' already end with a separator.
        DbsName = OTemAcntDirAPCBal + MADOPIMORETLE + ".MDB"
        TblName = "TABLE1"
        ' A new empty MDB file is created only when no file exists at DbsName. The Jet password
        ' from PSWD is set at creation, and every later open must supply the same password.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            ' Closing the connection that Catalog.Create opened releases the new file before the
            ' separate connection below opens it again.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' Always opens a fresh catalog on a new connection, whether the file was just created or
        ' already existed.
        Cat = New Catalog()

        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, runtime errors are skipped silently. A column or index that fails to be
        ' defined is simply left out, and the only error checked is the one from the append
        ' further down.
        On Error Resume Next

        ' Setting ParentCatalog before the table is appended ties the in-memory definition to this
        ' catalog, so its columns and indexes use this provider's properties. Nothing is written
        ' to the file until Tables.Append runs.
        tbl = New Table()
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar columns the third argument is the maximum length in characters. For
            ' example, CODE holds up to 14 characters, and each RMK01–RMK30 remark line holds up
            ' to 75.
            .Columns.Append("ITMREC", DataTypeEnum.adInteger, 5)
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", DataTypeEnum.adDate, 10)
            .Columns.Append("ODRAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("NETAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("DSCNT", DataTypeEnum.adInteger, 5)
            .Columns.Append("DSCNTAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVUSED", DataTypeEnum.adInteger, 10)
            .Columns.Append("ADVREST", DataTypeEnum.adInteger, 10)
            .Columns.Append("TARAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("TSHAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PARAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PSHAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("STAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("NDSHAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PDCNTAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PAIDAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("NOPAYAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKNBA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBNA", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBNK", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBN2", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PPAIDAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("JPAIDAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PNOPAYAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("TINVAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("TTAXAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("UNINVNBR", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("UNPCNT", DataTypeEnum.adInteger, 6)
            .Columns.Append("UNTAXAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("UNNETAMT", DataTypeEnum.adInteger, 10)
            .Columns.Append("OTINA", DataTypeEnum.adInteger, 10)
            .Columns.Append("INARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", DataTypeEnum.adInteger, 10)
            .Columns.Append("INBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", DataTypeEnum.adInteger, 10)
            .Columns.Append("OUTARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", DataTypeEnum.adInteger, 10)
            .Columns.Append("OUTBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", DataTypeEnum.adInteger, 10)
            .Columns.Append("TOTOUT", DataTypeEnum.adInteger, 10)
            .Columns.Append("PAIDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RMK01", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("CHOS1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TAXPCNT", DataTypeEnum.adInteger, 7)
            .Columns.Append("CDLR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TAXMARK", DataTypeEnum.adVarWChar, 1)
            'C01.12 V03.07
            .Columns.Append("ODRLANG", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", DataTypeEnum.adInteger, 10)
            .Columns.Append("UNINVAMTARFOUR", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("ARDATEPOSI", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEA", DataTypeEnum.adDate, 10)
            .Columns.Append("NRNO", DataTypeEnum.adVarWChar, 20)
            'C02.17 V03.12
            .Columns.Append("BANKAC", DataTypeEnum.adVarWChar, 20)
            'C01.17 V03.15
            .Columns.Append("WATERFOUR", DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("WATERITMREC", DataTypeEnum.adInteger, 5)
            .Columns.Append("WATERNO8", DataTypeEnum.adVarWChar, 8)
            ' Marks every column defined above as nullable, so a row can be inserted with only a
            ' few fields filled. This must run after the last column is appended, or any later
            ' column would stay non-nullable.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next i

            ' No index here sets Unique or PrimaryKey. Every index is therefore for lookup and
            ' ordering only, and duplicate key values are allowed.
            indx0 = New Index()
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx0)

            indx1 = New Index()
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx1)

            indx2 = New Index()
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx2)

            indx3 = New Index()
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx3)

            ' The key is ARDATE followed by WATERNO. Column order inside an index sets its sort
            ' order, so ARDATE is the leading key.
            indx4 = New Index()
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx4)

            indx5 = New Index()
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx5)

            ' A composite key on CODE then PINUMBER. It supports seeks by CODE alone or by CODE
            ' and PINUMBER together.
            indx6 = New Index()
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)        '2
            End With
            .Indexes.Append(indx6)

            indx7 = New Index()
            ' Ordered by ARDATE, then ARDATEPOSI, then CODE.
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)      '1
                .Columns.Append("ARDATEPOSI", DataTypeEnum.adVarWChar, 0)       '2
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)       '3
            End With
            .Indexes.Append(indx7)

            indx8 = New Index()
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)       '2
            End With
            .Indexes.Append(indx8)

            indx9 = New Index()     '04.3.15
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)       '2
            End With
            .Indexes.Append(indx9)

            indx10 = New Index()
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)       '2
            End With
            .Indexes.Append(indx10)

            indx11 = New Index()
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx11)

            ' indx4 is reused here after the ARDATEW index was already appended. Assigning a new
            ' Index object to the variable leaves the one already in the Indexes collection in
            ' place, so both indexes end up in the table.
            indx4 = New Index()
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("ARDATEPOSINO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx4)

            indx12 = New Index()
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx12)
            'C01.17 V03.15
            indx13 = New Index()
            ' WATERITMREC is an integer column listed by name in this index. Index columns refer
            ' to the table column of the same name.
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("WATERITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx13)

            ' Three-part key: WATERNO8, then WATERNO, then WATERITMREC.
            indx14 = New Index()
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("WATERNO", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx14)
            'C07.17 v03.21
            indx15 = New Index()     '04.3.15
            ' Extends the PKNOPI key (PKNO, PINUMBER) with PKODR as a third sort level.
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)       '2
                .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx15)
            indx16 = New Index()     '04.3.15
            With indx16
                ' Same three keys as PKNOPIODR, but with CODE in front, so seeks can first narrow
                ' the rows by CODE.
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0) '1
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)       '2
                .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx16)
        End With
        ' Discards any error left from building the definition, so the Err.Number tested after the
        ' append comes only from Tables.Append.
        Err.Clear()
        ' Writes the table, with all its columns and indexes, in one step. If the append fails,
        ' none of this definition is applied to the file.
        Cat.Tables.Append(tbl)
        ' Only this error number starts the upgrade of an existing table. Any other failure goes
        ' to the Else branch, which closes the connection and raises the error again.
        If Err.Number = -2147217857 Then
            ' Only the changes below are applied to an existing table. Other columns and indexes
            ' from the definition above are not compared with the table or added to it.
            tbl = Nothing
            ' AA1 is a shared string flag. It is set to "HAVE" when the column being searched for
            ' is found.
            AA1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' The presence of PK01 alone decides whether all thirty PK and ST columns are
                ' deleted. Because errors are still being skipped, deleting a column that does not
                ' exist fails quietly, and the remaining deletes still run.
                If Cat.Tables("TABLE1").Columns(i).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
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
                '022014.02.10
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
            ' The flag is reset before the second search so a "HAVE" left from the PK01 search
            ' cannot suppress adding TAXPCNT.
            AA1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                ' Builds TAXPCNT as a nullable integer column, matching how the new-table
                ' definition declares it. The column is added only when it is missing, so running
                ' this routine again does not add a duplicate.
                Dim taxCol As New Column()
                taxCol.Name = "TAXPCNT"
                taxCol.Type = DataTypeEnum.adInteger
                taxCol.Attributes = ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(taxCol, DataTypeEnum.adInteger, 7)
                ' This property is set on the column after it has been appended. Any error from
                ' setting it is ignored because errors are still being skipped.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            ' Clears the shared flag so callers do not see a "HAVE" left over from this run.
            AA1 = ""
            ' The upgrade branch ends without raising anything, so a failed delete or append here
            ' is not reported to the caller.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' A new table was created or the append failed for another reason. Either way, the
            ' table object and connection are released without further changes, and another
            ' error is then raised again.
            Dim AppendErrNo As Integer = Err.Number
            ' The error number and description are copied before cleanup, because Close and the
            ' later statements can overwrite the Err object.
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' An AppendErrNo of 0 means the append created TABLE1 and the routine simply returns.
            ' Any other number is passed on to the caller.
            If AppendErrNo <> 0 Then
                ' Error trapping must be switched back on first. Otherwise, under Resume Next, the
                ' raised error would be skipped instead of reaching the caller.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub

End Module
