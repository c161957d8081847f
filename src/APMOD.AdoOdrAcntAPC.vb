' Makes sure a password-protected Jet database file exists and holds a table named TABLE1 with a
' fixed set of columns and indexes. Everything runs through module-level fields: DbsName and
' TblName hold the target, CatConn is the open connection, Cat is the ADOX catalog bound to it,
' tbl and the indx variables hold the new definition, and AA1 serves as a found/not-found flag. If
' the file is missing, an empty database is created first. The full table definition is then built
' in memory and appended. If the append fails with one specific error number, the stored table is
' altered in place instead; any other append error is raised again to the caller.
Partial Module APMOD
    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads OTemAcntDirAPA, OTemAcntDirAPC,
    ''' MADOPIMORETLE and PSWD from module state and leaves DbsName and TblName set. On every path
    ''' that reaches the end, CatConn, Cat and tbl are set to Nothing before exit.
    ''' </summary>
    Public Sub AdoOdrAcntAPC()
        ' Dir with the Directory attribute returns an empty string when the folder does not exist,
        ' so MkDir runs only when it is needed. The folder is made under OTemAcntDirAPA, while the
        ' database path on the next line is built from OTemAcntDirAPC.
        If Trim(Dir(OTemAcntDirAPA & "APTEMPFILEC", FileAttribute.Directory)) = "" Then MkDir(OTemAcntDirAPA & "APTEMPFILEC")
        ' The file name is MADOPIMORETLE plus ".MDB" inside OTemAcntDirAPC. This same DbsName
        ' feeds both connection strings below, so creating the file and opening it always target
        ' the same path.
        DbsName = OTemAcntDirAPC & MADOPIMORETLE & ".MDB"
        TblName = "TABLE1"
        ' Only when the file is missing: Catalog.Create writes an empty Jet 4.0 database protected
        ' by PSWD. If the file already exists, its contents are kept and only the table steps
        ' below run.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. Closing it
            ' here releases the file before a fresh connection opens it again below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' New and existing files both continue from here. A separate ADODB connection is opened
        ' with the same password and attached to the catalog, so every table and column change
        ' below goes through CatConn, which both branches at the end close.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From this point any runtime error is skipped and execution continues at the next
        ' statement. A bad column or index definition therefore does not stop the build, and the
        ' only error the code acts on is the one read right after Tables.Append.
        On Error Resume Next
        ' The table exists only in memory until it is appended to Cat.Tables. Columns and indexes
        ' are added to it first so they are all written together.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' This list defines 116 columns: text as adVarWChar with the third argument as its
            ' length, numbers as adDouble and dates as adDate. Their order is the order the
            ' columns have in a newly created table.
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
            ' With the 116 columns above, i is 115, so x runs from 0 to 115 and every column gets
            ' the adColNullable attribute. Rows can then be stored with any field left null.
            Dim i As Double = tbl.Columns.Count - 1
            For x As Double = 0 To i
                .Columns(x).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index lists table columns by name, in key order. None of them sets Unique or
            ' PrimaryKey, so all keep the provider defaults for those settings.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx3)
            ' ARDATEW is a two-column key led by ARDATE, with WATERNO second. Lookups that filter
            ' on ARDATE first can use it.
            indx4 = New ADOX.Index
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx4)
            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx5)
            indx6 = New ADOX.Index
            ' CODE already has its own single-column index. CODEPINO adds a combined CODE then
            ' PINUMBER key alongside it.
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx6)
            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx7)
            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx8)
            indx9 = New ADOX.Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx9)
            indx10 = New ADOX.Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx10)
            indx11 = New ADOX.Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx11)
            ' indx4 is reused. The ARDATEW index it pointed to has already been appended to
            ' tbl.Indexes and stays there, so this creates a second, separate index, CODEARMO, and
            ' does not replace the first. Counting this reuse, the definition carries 18 indexes
            ' in total.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx4)
            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx12)
            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx13)
            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx14)
            indx15 = New ADOX.Index
            With indx15
                ' PKNOPIODR extends the PKNO plus PINUMBER key of PKNOPI with PKODR as a third
                ' column. CODEPKNOPIODR below puts CODE in front of the same three columns.
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx15)
            indx16 = New ADOX.Index
            With indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx16)
        End With
        ' Errors skipped while the columns and indexes were built would still sit in Err. Clearing
        ' it first makes the check below reflect only the result of the append.
        Err.Clear()
        ' This writes the whole in-memory definition, with its columns and indexes, into the
        ' database file through CatConn.
        Cat.Tables.Append(tbl)
        ' For this one error number the code treats TABLE1 as already present in the file and
        ' upgrades it in place. The definition built above is discarded without being used.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = ""
            Dim I As Double = Cat.Tables("TABLE1").Columns.Count - 1
            For X As Double = 0 To I
                If Cat.Tables("TABLE1").Columns(X).Name = "PK01" Then AA1 = "HAVE"
            Next
            ' PK01 being present is taken to mean the whole group is there: PK01 to PK20 and ST01
            ' to ST10, 30 columns in all. Under Resume Next, any single Delete that fails, for
            ' example because that column is absent, is skipped and the rest still run.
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
            ' The flag is reset and reused. J is taken from a fresh count because the deletions
            ' above may have changed the number of columns.
            AA1 = ""
            Dim J As Double = Cat.Tables("TABLE1").Columns.Count - 1
            For X As Double = 0 To J
                If Cat.Tables("TABLE1").Columns(X).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next
            ' TAXPCNT is added only to a stored table that lacks it. A newly created table already
            ' gets it from the definition above, so this step matters only for files whose table
            ' was made without it.
            If AA1 <> "HAVE" Then
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' This property is set after the column is appended, on the column object held in
                ' the stored table. The value -1 is the COM True value.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' Errors inside this branch are never raised again. The branch simply clears the flag,
            ' closes the connection and releases the catalog, so the file is not left open.
            AA1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch runs both on success, when Err.Number is 0, and on any failure other
            ' than the number checked above. The number and description are copied first because
            ' CatConn.Close also runs under Resume Next, and a failure there would replace them in
            ' Err.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Zero means the table was created and the sub returns normally. Otherwise On Error
            ' GoTo 0 turns off error skipping so that Err.Raise reaches the caller with the
            ' original append error, after the connection has already been closed.
            If AppendErrNo <> 0 Then
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
