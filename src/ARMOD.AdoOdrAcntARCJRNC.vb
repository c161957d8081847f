' Ensures that a password-protected Jet database exists under the ARJRNC folder, named from
' MAdoOdrAcntARJANCACCT4, and that it holds a TABLE1 of the expected layout. The routine first
' creates the folder and an empty .MDB if they are missing. It then opens the file through a
' catalog and builds a full TABLE1 definition with its columns and indexes, and tries to append
' it. If the append fails with the one error number the code checks for, the existing TABLE1 is
' upgraded in place instead. The catalog, connection, table object and the AA1 flag live in shared
' ProSinMdl01 fields and are released on every path before the routine returns.
Partial Module ARMOD
    ''' <summary>
    ''' Takes no arguments; the target file comes only from ProSinMdl01.OTemAcntDirARA and
    ''' MAdoOdrAcntARJANCACCT4, so both must be set before the call. "ARJRNC" is appended with no
    ''' separator, so OTemAcntDirARA must already end in a path separator for the folder to land
    ''' inside it.
    ''' </summary>
    Public Sub AdoOdrAcntARCJRNC()
        ' Dir with vbDirectory returns an empty string when the folder is absent, and Trim also
        ' treats a blank result as absent, so MkDir runs only when the folder is missing.
        If Trim(Dir(ProSinMdl01.OTemAcntDirARA & "ARJRNC", vbDirectory)) = "" Then
            MkDir(ProSinMdl01.OTemAcntDirARA & "ARJRNC")
        End If
        ' Each distinct MAdoOdrAcntARJANCACCT4 value gets its own database file in the same
        ' folder; the table inside it always has the fixed name TABLE1.
        ExpTableStru.DbsName = ProSinMdl01.OTemAcntDirARA & "ARJRNC" & "\" & MAdoOdrAcntARJANCACCT4 & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        ' The file is created only when Dir finds no file of that name; an existing file is never
        ' recreated, so the data already in it survives.
        If Trim(Dir(ExpTableStru.DbsName, vbNormal)) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ' Catalog.Create writes a new, empty database protected with ProSinMdl01.PSWD, and the
            ' catalog opens a connection to it while doing so.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' The connection opened by Create is closed and the catalog released before the fresh
            ' open below, so the file is not held through two catalogs at once.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If
        ' The file is opened again through a separate ADODB.Connection stored in
        ' ProSinMdl01.CatConn, because both later branches close that field explicitly. The same
        ' password is required, or the open fails before error trapping starts.
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn
        ' From here on, every failure is skipped silently: a failing column append, index append,
        ' column delete or property set does not stop the routine. Only the error left by
        ' Tables.Append is inspected.
        On Error Resume Next
        ' The table is built off-catalog in memory, and nothing is written to the file until
        ' Tables.Append runs later.
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            ' For the variable-length text columns (adVarWChar), the size is the maximum character
            ' count; CODE, for example, holds up to 14 characters.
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
            ' RMK01 to RMK30 are thirty identical text columns of up to 75 characters each.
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
            ' TAXPCNT is part of the fresh layout; the upgrade branch below adds it to older
            ' tables that lack it, with the same type and size.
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
            ' The loop index is a Double, but it still visits positions 0 to Count - 1 in turn.
            ' For the columns appended above, that makes every one of them nullable.
            Dim II As Double
            For II = 0 To .Columns.Count - 1
                ' Assigning Attributes replaces any attributes the column had with adColNullable
                ' alone. This lets inserts leave any field empty.
                .Columns(II).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' None of the indexes below sets Unique or PrimaryKey, so they keep the ADOX default
            ' of non-unique and duplicate key values are accepted. Each index column is named from
            ' a column defined above.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx1)
            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx2)
            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx3)
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                ' In a composite index the order of the columns matters: ARDATEW sorts by ARDATE
                ' first and then WATERNO, so it serves lookups that lead with ARDATE.
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx4)
            ExpTableStru.indx5 = New ADOX.Index
            With ExpTableStru.indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx5)
            ExpTableStru.indx6 = New ADOX.Index
            With ExpTableStru.indx6
                ' CODEPINO and PKNOPI repeat the single-column CODE and PKNO indexes as their
                ' leading column, adding PINUMBER as a second key.
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx6)
            ExpTableStru.indx7 = New ADOX.Index
            With ExpTableStru.indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx7)
            ExpTableStru.indx8 = New ADOX.Index
            With ExpTableStru.indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx8)
            ExpTableStru.indx9 = New ADOX.Index
            With ExpTableStru.indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx9)
            ExpTableStru.indx10 = New ADOX.Index
            With ExpTableStru.indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx10)
            ExpTableStru.indx11 = New ADOX.Index
            With ExpTableStru.indx11
                ' ACCT4 and ACCT4DATE share the leading pair ACCT4 and CODE, then differ on
                ' ARDATEPOSINO versus ARDATE before ARDATEPOSILI.
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx11)
            ' The indx4 field is reused here. The ARDATEW index built earlier was already appended
            ' to the table's Indexes collection at the previous append, so only what the field
            ' points to afterwards changes.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                ' CODEARMO is ACCT4 without its leading ACCT4 column, giving CODE-first access to
                ' the same key sequence.
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx4)
            ExpTableStru.indx12 = New ADOX.Index
            With ExpTableStru.indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx12)
            ExpTableStru.indx13 = New ADOX.Index
            With ExpTableStru.indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx13)
            ExpTableStru.indx14 = New ADOX.Index
            With ExpTableStru.indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx14)
            ' PKNOPIODR extends PKNOPI with PKODR as a third key column.
            ExpTableStru.indx15 = New ADOX.Index
            With ExpTableStru.indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx15)
        End With
        ' Errors raised while the columns and indexes were being defined are cleared here, so the
        ' test below reflects only the outcome of Tables.Append.
        Err.Clear()
        ' Appending the table to a catalog bound to an open connection creates TABLE1, with all
        ' its columns and indexes, in the database file.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' With On Error Resume Next active, only this error number from Tables.Append leads into
        ' the upgrade of the existing TABLE1. No error, or any other error, takes the Else branch,
        ' which releases the objects and raises any other error again. The new table definition
        ' built above is thrown away in this branch.
        If Err.Number = -2147217857 Then
            ' From here the existing table is edited through Cat.Tables("TABLE1"), and each change
            ' is applied to the file at once.
            ProSinMdl01.tbl = Nothing
            ' AA1 is a shared string used as a yes/no flag: it is blanked, set to "HAVE" when a
            ' match is found, and cleared again once the check is done.
            ProSinMdl01.AA1 = ""
            Dim IIA As Double
            For IIA = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                ' The name comparison is exact and case-sensitive, and only PK01 is looked for.
                ' Its presence alone decides that all thirty of the PK and ST columns are removed.
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(IIA).Name = "PK01" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next IIA
            If ProSinMdl01.AA1 = "HAVE" Then
                ' If any of the PK02 to PK20 or ST01 to ST10 columns is already gone, its Delete
                ' fails and is skipped under Resume Next, and the remaining deletes still run.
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
            ' The flag is reset before the second scan, so a "HAVE" left over from the PK01 check
            ' cannot make TAXPCNT look present.
            ProSinMdl01.AA1 = ""
            Dim IIB As Double
            For IIB = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(IIB).Name = "TAXPCNT" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next IIB
            ' TAXPCNT is added only when the scan did not find it, so calling the routine again on
            ' an upgraded file changes nothing.
            If ProSinMdl01.AA1 <> "HAVE" Then
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                ' The added column gets the same nullable attribute that the fresh layout gives
                ' every column, so existing rows simply hold no value in it.
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append(colTax)
                ' This Jet-specific property is set after Append, reaching the column through the
                ' catalog's table. A failure here is skipped and leaves the column in place.
                ProSinMdl01.Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            ' The connection is closed and the shared objects released, so the database file is no
            ' longer held open once the upgrade finishes.
            ProSinMdl01.AA1 = ""
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ' The error number and description are copied before cleanup, so a failing Close
            ' afterwards cannot overwrite them.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            ' This branch covers both a clean append, where the new TABLE1 already has TAXPCNT and
            ' no PK or ST columns, and any unexpected failure.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            ' A zero number means the table was created and the routine simply returns. Any other
            ' error is raised again only after the connection has been closed.
            If AppendErrNo <> 0 Then
                ' Resume Next must be switched off first; otherwise the raised error would be
                ' skipped just like the others and would never reach the caller.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
