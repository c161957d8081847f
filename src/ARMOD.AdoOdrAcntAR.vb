' Recreates a password-protected Jet database file named from OTemAcntDirAR and PINO, and defines
' in it one table, TABLE1, with a fixed set of text, number and date columns and a set of named
' indexes. The sub works only through module-level state: the path and password globals it reads,
' and the Cat, CatConn, tbl and indxN objects it assigns, so nothing else should rely on those
' objects across a call. Control runs in one order: make sure the ARTEMPFILE folder exists, delete
' any old file, create the empty database, open it, build and append the table, then close
' everything. If the append fails with one specific error, the existing TABLE1 is altered in place
' instead, and any other append error is raised again after cleanup.
Partial Module ARMOD
    Public Sub AdoOdrAcntAR()
        ' Dir with vbDirectory returns an empty name when the ARTEMPFILE folder under
        ' OTemAcntDirARA is missing, so MkDir runs only in that case and an existing folder is
        ' left as it is.
        If Trim(Dir(OTemAcntDirARA & "ARTEMPFILE", vbDirectory)) = "" Then MkDir(OTemAcntDirARA & "ARTEMPFILE")
        '-------------------------------------------------------------------------------------
        DbsName = OTemAcntDirAR & PINO & ".MDB"
        ' Any earlier file of that name is deleted, so the table below is always built on a fresh
        ' database. Error trapping is not on yet at this point, so a file that cannot be deleted
        ' raises the error to the caller.
        If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
        '-------------------------------------------------------------------------------------
        TblName = "TABLE1"
        '-------------------------------------------------------------------------------------------
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' The password given here becomes the database password, so the second connection
            ' below, and any later code that opens the file, must pass the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                       "Data Source=" & DbsName & ";" &
                       "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' The connection that Catalog.Create opened is closed and the catalog is released, so
            ' the new file is not held open when a second connection opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        '-------------------------------------------------------------------------------------------
        Cat = New ADOX.Catalog()
        ' A separate connection is opened and bound to a fresh catalog. This CatConn is the one
        ' that both branches at the end close.
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "data source=" & DbsName & ";" & _
                        "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, runtime errors do not stop the sub. Each failing statement is skipped and
        ' execution resumes at the next one, which is why the table append below is checked
        ' through Err rather than by an exception.
        On Error Resume Next
        ' The table is only built in memory here. Nothing reaches the database file until
        ' Cat.Tables.Append is called.
        tbl = New ADOX.Table
        With tbl
            ' The table is tied to this catalog before any columns are appended, so the provider's
            ' own column properties are available on it.
            .ParentCatalog = Cat
            .Name = TblName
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
            ' These are two-character flag columns. This sub only defines their width and writes
            ' no values into them.
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            ' RMK01 through RMK30 are thirty identical 75-character text columns.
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
            ' CHOS1 and CHOS2 each hold a single character.
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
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
            '---------------------------------------------------------------------------------
            For j As Double = 0 To tbl.Columns.Count - 1
                ' Each column appended above gets adColNullable, replacing its attributes, so any
                ' field can be left empty in a new row. A column appended after this loop would
                ' not get the attribute, so new columns belong above it.
                tbl.Columns.Item(j).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next j
            '---------------------------------------------------------------------------------
            indx0 = New ADOX.Index()
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            '---------------------------------------------------------------------------------
            indx1 = New ADOX.Index()
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            '---------------------------------------------------------------------------------
            indx2 = New ADOX.Index()
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
            '---------------------------------------------------------------------------------
            indx3 = New ADOX.Index()
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            '---------------------------------------------------------------------------------
            indx4 = New ADOX.Index()
            ' A composite index sorts by its columns in the order they are appended. Here rows are
            ' ordered by ARDATE first, and by WATERNO only among rows that share an ARDATE.
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            '---------------------------------------------------------------------------------
            indx5 = New ADOX.Index()
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)
            '---------------------------------------------------------------------------------
            indx6 = New ADOX.Index()
            With indx6
                ' Rows are grouped by CODE and then by PINUMBER. For example, CODE "C1" with
                ' PINUMBER "P1" sorts before "C1" with "P2", and both sort before "C2" with "P1".
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)
            '---------------------------------------------------------------------------------
            indx7 = New ADOX.Index()
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)
            '---------------------------------------------------------------------------------
            indx8 = New ADOX.Index()
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx8)
            '---------------------------------------------------------------------------------
            indx9 = New ADOX.Index()
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx9)
            '---------------------------------------------------------------------------------
            indx10 = New ADOX.Index()
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx10)
            '---------------------------------------------------------------------------------
            indx11 = New ADOX.Index()
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx11)
            '---------------------------------------------------------------------------------
            indx4 = New ADOX.Index()
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            '---------------------------------------------------------------------------------
            indx12 = New ADOX.Index()
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)
            '---------------------------------------------------------------------------------
            indx13 = New ADOX.Index()
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx13)
            '---------------------------------------------------------------------------------
            indx14 = New ADOX.Index()
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)
            '---------------------------------------------------------------------------------
            indx15 = New ADOX.Index()
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx15)
        End With
        ' Errors skipped while defining columns and indexes are discarded here, so the test below
        ' sees only the outcome of appending the table.
        Err.Clear()
        ' Appending writes the table, with all its columns and indexes, into the database file in
        ' one step.
        Cat.Tables.Append(tbl)
        ' On this error number the code assumes TABLE1 is already in the catalog and upgrades it
        ' in place. With no error, or any other error, the Else branch runs. That branch
        ' releases the objects and then raises any other error again to the caller.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped. From here on, the existing table is changed
            ' through Cat.Tables("TABLE1").
            tbl = Nothing
            '--------------------
            AA1 = ""
            For i As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "PK01" Then AA1 = "HAVE"
            Next
            ' PK01 serves as the marker for the whole group. When it exists, the code deletes PK01
            ' to PK20 and ST01 to ST10 by name without checking each one. Errors are still being
            ' skipped, so a delete whose column is already missing is passed over and the
            ' remaining deletes still run.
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
            ' The same scan is repeated for TAXPCNT, so the column is added only to a table that
            ' lacks it, and a repeat run adds nothing.
            AA1 = ""
            For i As Double = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            If AA1 <> "HAVE" Then
                ' The column gets the same type, size and nullable attribute that the new-table
                ' path gives TAXPCNT, so both paths yield the same definition.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' This Jet-specific property is set after the append, through the column now held
                ' by the table. A value of -1 is True. If setting it fails, the error is skipped
                ' like the others.
                Cat.Tables("TABLE1").Columns.Item("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '-----------------------------------
            AA1 = ""
            ' Closing the connection releases the database file. Cat and CatConn are then cleared,
            ' so the module holds no live catalog objects after the call.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The error number and text are copied before cleanup. The Close call and the
            ' statements after it run while errors are still being skipped, and they could replace
            ' what Err holds.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A number of zero means the append succeeded, so the sub just returns with the new
            ' table in place.
            If AppendErrNo <> 0 Then
                ' Error trapping is switched off first. Otherwise Resume Next would swallow the
                ' raise below, and the caller would never see the failure.
                On Error GoTo 0
                ' The caller gets the original number and description. The source argument is left
                ' out.
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
