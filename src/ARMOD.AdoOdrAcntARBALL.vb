' Makes sure the password-protected Jet database AARBALL.MDB exists in the OTemAcntDirARA folder
' and holds TABLE1 with its column layout and lookup indexes. AdoOdrAcntARBALL creates the file
' when it is missing, opens it through an ADOX catalog, builds a full table definition in memory
' and tries to append it. If TABLE1 is already there, the new definition is dropped and the
' existing table is upgraded in place instead. All work goes through shared module variables
' (DbsName, TblName, strConn, Cat, CatConn, tbl, the indx objects, AA1, PSWD), and both exit paths
' close CatConn and release Cat.
Partial Module ARMOD


    Public Sub AdoOdrAcntARBALL()
        'at Addoacnt
        'For DBS  AARBALL.dbs
        Dim I As Double

        'Change DBS NAME <------------------------------------<<<
        If Trim(Dir(OTemAcntDirARA & "ACCOUNT", vbDirectory)) = "" Then
            MkDir(OTemAcntDirARA & "ACCOUNT")
        End If
        ' DbsName and TblName are shared variables, so these values stay set for later callers
        ' after this Sub returns.
        DbsName = OTemAcntDirARA & "AARBALL.MDB"
        TblName = "TABLE1"
        ' The file is created only when absent, so an existing database and its rows are kept and
        ' only checked and upgraded below.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' The same PSWD is used here and for the reopen below, so the new file can be opened
            ' again with the same connection string.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves its own connection open on the catalog; closing it here releases the
            ' new file before it is reopened with a separate connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' This Open runs before On Error Resume Next, so a missing file or wrong password raises
        ' straight to the caller instead of being skipped.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' The catalog works through CatConn, so every later Tables, Columns and Indexes call acts
        ' on AARBALL.MDB.
        Cat.ActiveConnection = CatConn

        ' From here on, a failing statement is skipped and the next one runs. Any column or index
        ' call that fails only leaves that item out of the definition, and the result of the table
        ' append is read from Err further down.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            ' The Append order fixes the column order of a freshly created TABLE1; existing files
            ' keep whatever layout they already have.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            ''------------------------------------------------------>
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
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10) 'ARDATE
            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10) 'ARDATEP
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10) 'ARDATEA

            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20) 'idnno
            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20) 'UNN
            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4) 'WATER
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12) 'WATER12
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5) 'WATERITMREC
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8) 'WATER8

            For I = 0 To tbl.Columns.Count - 1 '20220921
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable '20220921
            Next '20220921

            ''------------------------------------------------------------>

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
                ' In a multi-column index the order of appended columns is the key order, so this
                ' one serves lookups on ARDATE alone or on ARDATE plus WATERNO, but not on WATERNO
                ' alone.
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
                ' CODE comes first, so this index also covers lookups by CODE alone, as well as
                ' CODE and PINUMBER together.
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                ' The three-part key sorts by ARDATE, then ARDATEPOSI, then CODE within the same
                ' date and position.
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                ' UNINVAMTARNO leads this key, so ARDATEPOSINO only narrows rows that already
                ' share an UNINVAMTARNO.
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
                ' Four columns in this order: ACCT4, then CODE, ARDATEPOSINO and ARDATEPOSILI,
                ' each narrowing within the one before it.
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx11)
            ''-------------------------------------------------------->

            indx4 = New ADOX.Index
            With indx4
                ' CODEARMO repeats the last three columns of the ACCT4 index but without ACCT4 in
                ' front, so rows can be sought by CODE directly.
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
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                ' WATERITMREC follows WATERNO, so rows sharing a WATERNO are ordered by
                ' WATERITMREC within this index.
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
                ' PKNOPIODR extends PKNOPI with PKODR as a third key column.
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx15)
        End With
        ' Clearing Err first means the check below sees only the result of the table append, not a
        ' leftover error skipped while building columns or indexes.
        Err.Clear()
        ' On a new or empty database this creates TABLE1 with every column and index defined above
        ' in one step; when the table already exists it fails and leaves its code in Err.
        Cat.Tables.Append(tbl)
        If Err().Number = -2147217857 Then    ' Table already exists.
            ' The in-memory definition is dropped, so the existing table's rows and layout stay as
            ' they are apart from the changes below.
            tbl = Nothing : AA1 = ""
            ' PK01 is used as the marker for the older layout: the loop checks every column name,
            ' and AA1 becomes HAVE if any of them is PK01.
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PK01" Then AA1 = "HAVE"
            Next
            If AA1 = "HAVE" Then
                ' All thirty PK and ST columns are deleted once PK01 is found. If one of them is
                ' not there, its Delete fails and is skipped under Resume Next, and the remaining
                ' deletes still run.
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
            ' AA1 is reused as the found flag, so it must be reset before the second scan or the
            ' PK01 result would carry over.
            AA1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            ' TAXPCNT is added only when no column has that name, so running this Sub again on the
            ' same file does not add a second one.
            If AA1 <> "HAVE" Then
                ' The column gets the same double type, size 7 and nullable attribute as TAXPCNT
                ' in the full definition, so upgraded and new files match on these settings.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The property is set after the column is appended, through the catalog's table,
                ' since that is where the Jet provider properties of the column can be reached. -1
                ' is the COM value for True.
                Cat.Tables("TABLE1").Columns.Item("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1 '20181024
            End If

            ' AA1 is left empty so the shared flag carries nothing out of this Sub.
            AA1 = ""
            ' On the upgrade path the connection is closed and both objects released, so the file
            ' is not held open after return.
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            ' This branch runs both when the table was just created and when Append failed with
            ' any other code. In either case the connection is closed with no upgrade, and another
            ' error is then raised again.
            Dim AppendErrNo As Integer = Err.Number
            ' Number and description are copied before the closing calls below, since those calls
            ' run under Resume Next and could replace the values in Err.
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
            ' A zero code means the append succeeded and the table was just created, so the Sub
            ' simply returns.
            If AppendErrNo <> 0 Then
                ' Resume Next is switched off first so that the raised error goes to the caller
                ' instead of being skipped here.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
