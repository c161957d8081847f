' Makes sure a password-protected Jet database with a wide journal table exists in an APJRN folder
' under the APA temp directory, and brings older copies of that table up to date. Folder, file and
' table are each created only when missing, so the routine can run before every use. State is
' shared through ProSinMdl01 (connection string, password, catalog, connection, table and the AA1
' scratch flag) and ExpTableStru (file and table names, index objects). The code first builds a
' full table definition and tries to append it. If the append fails with one specific error code,
' the existing TABLE1 is changed in place instead. Any other append error is raised to the caller
' after the connection is closed.
Imports ADOX
Imports JRO
Imports VB = Microsoft.VisualBasic
Imports adodb
Imports System.Data.OleDb
Imports System.IO

Partial Module APMOD

    ''' <summary>
    ''' Takes no arguments; it reads OTemAcntDirAPA and PSWD from ProSinMdl01 and leaves
    ''' ExpTableStru.DbsName and TblName pointing at the journal file and table after it returns.
    ''' </summary>
    Sub AdoOdrAcntAPcJRN()
        ' Used only as a zero-based column position in the loops below.
        Dim x0 As Double
        ' Dir returns an empty string when the folder is absent. MkDir creates only the last
        ' level, so OTemAcntDirAPA must already exist and end with a path separator, because
        ' "APJRN" is joined to it directly.
        If Trim(Dir(ProSinMdl01.OTemAcntDirAPA & "APJRN", FileAttribute.Directory)) = "" Then
            MkDir(ProSinMdl01.OTemAcntDirAPA & "APJRN")
        End If
        ' The file and table names are fixed, so every call works on the same database and the
        ' same TABLE1.
        ExpTableStru.DbsName = ProSinMdl01.OTemAcntDirAPA & "APJRN\" & "TEMPrs34.MDB"
        ExpTableStru.TblName = "TABLE1"

        ' The database is created only when Dir finds no such file, so an existing file and its
        ' data are never replaced.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' The password placed in this string becomes the database password of the new file,
            ' and the Open below must supply the same one.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                     "Data Source=" & ExpTableStru.DbsName & ";" & _
                     "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ' Catalog.Create writes the empty database file and leaves a connection open on it.
            ' Closing that connection at once releases the file so it can be reopened below.
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If

        ' A fresh catalog is bound to an explicitly opened connection. No error trapping is active
        ' yet, so a missing file or a wrong password makes Open fail straight to the caller.
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection

        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & _
                                 ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        ' From here on, a failing statement is skipped instead of stopping the routine. That is
        ' why Err is cleared before the append and read right after it.
        On Error Resume Next
        ProSinMdl01.tbl = New ADOX.Table

        ' Setting ParentCatalog ties the new table to the open catalog before any columns or
        ' indexes are added to it.
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName

            ' Size matters only for the adVarWChar text columns, where it is the maximum length in
            ' characters. For the integer, date and double types, the size passed here has no
            ' effect on storage.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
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
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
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
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            ' RMK01 to RMK30 are thirty text columns of identical 75-character width.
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
            ' This Double column is also added later to existing tables that lack it, so its type
            ' and size here must stay in step with that later block.
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ODRLANG", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adInteger, 10)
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
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)

            ' Every column appended above is marked nullable, so rows can be inserted with any
            ' subset of fields filled. The loop runs after all appends, so a column added below it
            ' would not get this attribute. Assigning Attributes replaces the column's previous
            ' attribute value.
            For x0 = 0 To (.Columns.Count - 1)
                .Columns.Item(x0).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Only Name and Columns are set on each index, so all of them are plain, non-unique
            ' and non-primary. Column order in a composite index sets its sort order: for example,
            ' CODEPINO orders by CODE first and then by PINUMBER.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            .Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(ExpTableStru.indx1)

            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            .Indexes.Append(ExpTableStru.indx2)

            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "CODE"
                .Columns.Append("CODE")
            End With
            .Indexes.Append(ExpTableStru.indx3)

            ' ARDATEW orders rows by ARDATE and then WATERNO within the same date.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE")
                .Columns.Append("WATERNO")
            End With
            .Indexes.Append(ExpTableStru.indx4)

            ExpTableStru.indx5 = New ADOX.Index
            With ExpTableStru.indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
            End With
            .Indexes.Append(ExpTableStru.indx5)

            ExpTableStru.indx6 = New ADOX.Index
            With ExpTableStru.indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE")
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(ExpTableStru.indx6)


            ' ARDATEC sorts by ARDATE, then ARDATEPOSI, then CODE.
            ExpTableStru.indx7 = New ADOX.Index
            With ExpTableStru.indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSI")
                .Columns.Append("CODE")
            End With
            .Indexes.Append(ExpTableStru.indx7)


            ExpTableStru.indx8 = New ADOX.Index
            With ExpTableStru.indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO")
                .Columns.Append("ARDATEPOSINO")
            End With
            .Indexes.Append(ExpTableStru.indx8)

            ExpTableStru.indx9 = New ADOX.Index
            With ExpTableStru.indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
            End With
            .Indexes.Append(ExpTableStru.indx9)

            ExpTableStru.indx10 = New ADOX.Index
            With ExpTableStru.indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC")
                .Columns.Append("ARDATEPOSINO")
            End With
            .Indexes.Append(ExpTableStru.indx10)


            ExpTableStru.indx11 = New ADOX.Index
            With ExpTableStru.indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(ExpTableStru.indx11)

            ' The indx4 variable is reused for a new Index object. ARDATEW was already appended
            ' above, so both indexes reach the table, and afterwards ExpTableStru.indx4 refers
            ' only to CODEARMO.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(ExpTableStru.indx4)


            ' ACCT4DATE shares its leading ACCT4 and CODE columns with the ACCT4 index above but
            ' continues with ARDATE instead of ARDATEPOSINO.
            ExpTableStru.indx12 = New ADOX.Index
            With ExpTableStru.indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSILI")
            End With
            .Indexes.Append(ExpTableStru.indx12)

            ExpTableStru.indx13 = New ADOX.Index
            With ExpTableStru.indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            .Indexes.Append(ExpTableStru.indx13)

            ExpTableStru.indx14 = New ADOX.Index
            With ExpTableStru.indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8")
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            .Indexes.Append(ExpTableStru.indx14)

            ExpTableStru.indx15 = New ADOX.Index
            With ExpTableStru.indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            .Indexes.Append(ExpTableStru.indx15)

            ' CODEPKNOPIODR extends PKNOPIODR with CODE as its leading key, so lookups filtered by
            ' CODE can use it.
            ExpTableStru.indx16 = New ADOX.Index
            With ExpTableStru.indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE")
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            .Indexes.Append(ExpTableStru.indx16)

        End With
        ' Errors left over from defining columns and indexes are wiped here, so the check below
        ' sees only the outcome of the append.
        Err.Clear()
        ' The append writes the table together with every index defined above into the database
        ' file.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' For this one error code, the routine does not use the new definition. It edits the
        ' TABLE1 already in the catalog and then leaves.
        If Err.Number = -2147217857 Then
            ' The new definition is dropped here, so none of the columns or indexes above reach an
            ' existing table. A column added to the definition appears in older files only if a
            ' matching upgrade step is also written in this block.
            ProSinMdl01.tbl = Nothing
            ' AA1 is a shared scratch flag used for two separate name scans. It is reset to ""
            ' before each scan and again at the end, so no value leaks to other code.
            ProSinMdl01.AA1 = ""
            For x0 = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(x0).Name = "PK01" Then ProSinMdl01.AA1 = "HAVE"
            Next
            ' Finding PK01 is taken to mean that PK01 to PK20 and ST01 to ST10 are all present. If
            ' one of them is missing, its Delete fails silently under Resume Next, and the
            ' remaining deletes still run.
            If ProSinMdl01.AA1 = "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK01")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK02")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK03")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK04")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK05")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK06")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK07")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK08")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK09")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK10")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK11")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK12")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK13")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK14")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK15")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK16")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK17")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK18")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK19")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("PK20")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST01")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST02")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST03")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST04")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST05")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST06")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST07")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST08")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST09")
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If
            ProSinMdl01.AA1 = ""
            ' This scan runs after the deletions, so Count reflects the columns as they are now.
            For x0 = 0 To (ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1)
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(x0).Name = "TAXPCNT" Then ProSinMdl01.AA1 = "HAVE"
            Next
            If ProSinMdl01.AA1 <> "HAVE" Then
                ' The column is fully described (name, type, size and nullable) before it is
                ' appended, matching the TAXPCNT definition in the new-table path.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The provider property is reached through the column as fetched back from the
                ' catalog's table, because Jet properties are available only once the column
                ' belongs to a table in a connected catalog.
                ProSinMdl01.Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            ProSinMdl01.AA1 = ""


            ' The table, connection and catalog are released before Exit Sub. Any error raised by
            ' the upgrade steps stays in Err and is not passed to the caller.
            ProSinMdl01.tbl = Nothing

            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            Exit Sub
        End If

        ' This is the normal path after a successful create, or after an append failure with any
        ' other error code, which is raised to the caller once cleanup is done.
        Dim lngErr As Integer = Err.Number
        ' The append's error number and text are captured before cleanup, because a failing Close
        ' under Resume Next would overwrite Err.
        Dim strErr As String = Err.Description
        ' Cleanup runs on both paths (success or another append error), so the database file is
        ' never left open when the routine ends.
        ProSinMdl01.tbl = Nothing
        ProSinMdl01.CatConn.Close()
        ProSinMdl01.CatConn = Nothing
        ProSinMdl01.Cat = Nothing
        ' A zero value means the new table was created and the routine simply returns. Trapping is
        ' switched off first, so the raised error leaves the routine and is not swallowed by
        ' Resume Next.
        If lngErr <> 0 Then
            On Error GoTo 0
            Err.Raise(lngErr, , strErr)
        End If

    End Sub

End Module
