' Makes sure a password-protected Jet database file exists and that it holds a table with the
' column and index layout defined here. The file is created when it is missing. The table
' definition is then built in memory and appended through ADOX. If the append reports one
' particular error code, the code treats TABLE1 as already present and brings it in line: it drops
' the PK and ST column set and adds TAXPCNT if that column is absent. Any other append error is
' raised to the caller after cleanup. All objects in use (Cat, CatConn, tbl, ExpTableStru, AA1)
' are module-level fields shared with the rest of ARMOD.
Imports ADODB
Imports ADOX
Partial Module ARMOD
    Public Sub AdoOdrAcntARCBal()
        ' Dir with vbDirectory returns a non-empty name when the folder or a matching file exists,
        ' so MkDir runs only when nothing matches; the database path below is built from
        ' OTemAcntDirARCBal, not from this folder expression.
        If Trim(Dir(OTemAcntDirARA & "ARTEMPFILECBal", vbDirectory)) = "" Then
            MkDir(OTemAcntDirARA & "ARTEMPFILECBal")
        End If
        ' The same path serves for the existence check, for creating the file and for opening it,
        ' so all three always refer to one file.
        ExpTableStru.DbsName = OTemAcntDirARCBal & MADOPIMORETLE & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        ' Only a missing file leads to creation; an existing file, whatever it contains, goes
        ' straight to the open below.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' PSWD becomes the database password of the new file, so the connection string used to
            ' open it below must carry the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create leaves the catalog holding an open connection to the new file; that
            ' connection is closed before the catalog is released and the file is reopened below.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' The catalog is bound to a connection opened here, so that both exit paths at the end can
        ' close it.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' J is a Double but serves as a collection index in the loops below.
        Dim J As Double
        ' From here on, every runtime error is skipped without stopping the sub, so a failing
        ' column or index setup step does not halt it; only the table append is checked later.
        On Error Resume Next
        ' The table is built in memory only; nothing reaches the file until Cat.Tables.Append.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            '//// IF WANT ADD FIELD "AUTOINCREMENT", MUST ADD FIRST && Set INTEGER KEY UNIQUE
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            ' For adVarWChar columns the size argument is the maximum length in characters, so
            ' CODE, for example, holds at most 14.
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
            ' An existing TABLE1 gets only the changes made in the upgrade branch, so a column
            ' added to this list reaches older files only if it is also added there; TAXPCNT is
            ' the one column handled that way.
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)  '//稅率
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
            ' This runs after every column has been appended and overwrites each column's
            ' Attributes with adColNullable, so every column accepts Null, including ITMREC and
            ' the indexed columns.
            For J = 0 To tbl.Columns.Count - 1
                .Columns(J).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index is its own Index object kept in ExpTableStru, and its Columns.Append
            ' entries name existing table columns; Unique and PrimaryKey are never set, so no
            ' index refuses duplicate values.
            ExpTableStru.indx0 = New Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New Index
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
            ExpTableStru.indx2 = New Index
            With ExpTableStru.indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)
            ExpTableStru.indx3 = New Index
            With ExpTableStru.indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)
            ExpTableStru.indx4 = New Index
            With ExpTableStru.indx4
                ' In a multi-column index the entries are ordered by the first named column, then
                ' by the next, so this one sorts by ARDATE and then by WATERNO.
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)
            ExpTableStru.indx5 = New Index
            With ExpTableStru.indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx5)
            ExpTableStru.indx6 = New Index
            With ExpTableStru.indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx6)
            ExpTableStru.indx7 = New Index
            With ExpTableStru.indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx7)
            ExpTableStru.indx8 = New Index
            With ExpTableStru.indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx8)
            ExpTableStru.indx9 = New Index
            With ExpTableStru.indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx9)
            ExpTableStru.indx10 = New Index
            With ExpTableStru.indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx10)
            ExpTableStru.indx11 = New Index
            With ExpTableStru.indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx11)
            ' The ARDATEW index held in indx4 was already appended above, so reassigning the field
            ' only repoints it; afterwards ExpTableStru.indx4 refers to CODEARMO, and ARDATEW is
            ' reachable only through tbl.Indexes.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)
            ExpTableStru.indx12 = New ADOX.Index
            With ExpTableStru.indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx12)
            ExpTableStru.indx13 = New ADOX.Index
            With ExpTableStru.indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx13)
            ExpTableStru.indx14 = New ADOX.Index
            With ExpTableStru.indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx14)
            ExpTableStru.indx15 = New ADOX.Index
            With ExpTableStru.indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(ExpTableStru.indx15)
        End With
        ' Clearing here discards any error left by the column or index setup, so the check below
        ' sees only the result of the table append.
        Err.Clear()
        ' The append writes the whole definition, columns and indexes together, to the open
        ' database.
        Cat.Tables.Append(tbl)
        ' Only this error code leads to upgrading an existing table. Success, or any other error,
        ' goes to the Else branch, which releases the objects and raises any other error again.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped; the rest of this branch works on the stored
            ' table, which is looked up by the literal name TABLE1, so that name must stay equal
            ' to TblName.
            tbl = Nothing
            AA1 = ""
            ' PK01 stands as the marker for the whole PK01 to PK20 and ST01 to ST10 set, and AA1
            ' records whether it was found.
            For J = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(J).Name = "PK01" Then AA1 = "HAVE"
            Next
            If AA1 = "HAVE" Then
                ' Each delete runs under Resume Next, so if a column in the set is missing, its
                ' delete fails silently and the remaining deletes still run.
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
            ' TAXPCNT is added only when absent, so running the sub again on a file already
            ' brought in line changes nothing further.
            For J = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(J).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            If AA1 <> "HAVE" Then
                ' Type, size and nullable attribute match the TAXPCNT entry in the definition
                ' above, so upgraded files and newly created files carry the same column.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The Jet provider property is reached through the column after it has been
                ' appended to the stored table, and -1 sets it to True.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' Errors in this branch are never raised; the sub returns normally even if a delete or
            ' the TAXPCNT append failed.
            AA1 = ""
            ' Closing the connection and releasing the catalog ends this sub's hold on the
            ' database file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The append's error number and description are saved before cleanup, because a Close
            ' that fails under Resume Next would replace what Err holds.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A zero number means the new table was appended, so cleanup is all that happens and
            ' the sub returns normally.
            If AppendErrNo <> 0 Then
                ' Resume Next is switched off first, because with it still active Err.Raise would
                ' only set Err and carry on, instead of passing the error to the caller.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
