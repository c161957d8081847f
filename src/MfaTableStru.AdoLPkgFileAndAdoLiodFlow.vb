' Builds two Jet database files through ADOX and ADODB, each holding a table named TABLE1. One
' file is made per packing number and holds packing-line columns; the other is a fixed LIODFLOW
' file that holds order, payment and check columns. Both routines follow the same path: build the
' file name from shared module variables, create a password-protected database when Dir finds no
' such file, open it with the password, describe the columns and indexes on a new ADOX table, and
' append that table to the catalog. The catalog, connection, table and index objects are module
' variables that each routine creates and then releases, so the two routines must not run
' interleaved. Errors after On Error Resume Next are swallowed, and only the final Err.Number is
' inspected.
Imports ADOX
Imports DataTypeEnum = ADOX.DataTypeEnum
Imports ADODB
Imports System.Reflection



Partial Module MfaTableStru

    ''' <summary>
    ''' Creates or opens the database for the current packing number and tries to add TABLE1 to it.
    ''' Callers set LpkgDir, PKNO and PSWD first. No separator is added, so for PKNO "X1" the file
    ''' is LpkgDir followed by "X1.MDB", and LpkgDir must end with a path separator.
    ''' </summary>
    Public Sub AdoLPkgFile()
        DbsName = LpkgDir & PKNO & ".MDB"
        TblName = "TABLE1"
        ' Dir returns nothing when the file is absent. Only then is a new database created, with
        ' PSWD set as its password through the Jet password property in the connection string.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New Catalog
            Cat.Create(strConn)
            ' The catalog reference is dropped here, and the reopen below works with a fresh
            ' Catalog and Connection.
            Cat = Nothing

        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New Catalog
        CatConn = New ADODB.Connection

        ' The password must match the one the file was created with. A failure here happens before
        ' On Error Resume Next, so it reaches the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        ' Binding the open connection makes table changes on this catalog go to the file just
        ' opened.
        Cat.ActiveConnection = CatConn

        ' From here on, every failing statement is skipped rather than raised. A failed Append
        ' therefore lets the remaining steps run, and the failure shows only through Err.Number
        ' below.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            ' The table is tied to the catalog's provider before any columns are added.
            .ParentCatalog = Cat
            .Name = TblName
            ' Text columns take their length in characters from the size argument; for example,
            ' NBR holds up to 22. The Double columns store a fixed-width number whatever size is
            ' given.
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("S1", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PK1", DataTypeEnum.adDouble, 5)
            .Columns.Append("PK1S", DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTL", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("S2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PK2", DataTypeEnum.adDouble, 5)
            .Columns.Append("PK2S", DataTypeEnum.adDouble, 5)
            .Columns.Append("CTN", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CTN1", DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRONBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", DataTypeEnum.adVarWChar, 30)
            ' A1 is appended without a size, so its length is left to the provider's default.
            .Columns.Append("A1", DataTypeEnum.adVarWChar)
            .Columns.Append("SQ", DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("Q", DataTypeEnum.adDouble, 7)
            .Columns.Append("NW", DataTypeEnum.adDouble, 7)
            .Columns.Append("TNW", DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", DataTypeEnum.adDouble, 7)
            .Columns.Append("TGW", DataTypeEnum.adDouble, 7)
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANM", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MEA", DataTypeEnum.adDouble, 7)
            .Columns.Append("TMEA", DataTypeEnum.adDouble, 7)
            .Columns.Append("SHMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CSREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("RCN", DataTypeEnum.adDouble, 5)
            .Columns.Append("NRCN", DataTypeEnum.adDouble, 5)
            .Columns.Append("NMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MWMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PIODNB", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CTNIDX", DataTypeEnum.adDouble, 5)
            .Columns.Append("CTNSORT", DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR2", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR3", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR4", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR5", DataTypeEnum.adVarWChar, 2)
            Dim I As Integer
            ' Every appended column is marked nullable, which replaces any other attribute flags,
            ' so rows can be inserted with only some fields filled.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next I
            ' Each index is named after its single column and is neither unique nor primary, so
            ' duplicate ITMREC or PIODNB values are accepted.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PIODNB", "PIODNB")
        End With
        ' Appending writes the table into the file. If TABLE1 already exists or any step above
        ' failed, the error is left in Err and the method carries on.
        Cat.Tables.Append(tbl)

        ' The listed error code and every other outcome get the same cleanup. The table,
        ' connection and catalog are released so the next call starts from fresh objects.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            If PKG = "TFRUSE" Then
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates or opens LIODFLOW.MDB in LOdrAcntDir and tries to add TABLE1 with order, amount,
    ''' check and invoice columns plus five indexes. LOdrAcntDir must end with a separator, and PSWD
    ''' must be set before the call.
    ''' </summary>
    Public Sub AdoLiodFlow()
        DbsName = LOdrAcntDir & "LIODFLOW.MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. Closing it
            ' here, before the reopen below, means the file is not held by two connections at
            ' once.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing

        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New Catalog
        CatConn = New ADODB.Connection

        ' As with the package file, a wrong password or unreadable file raises to the caller here,
        ' since error suppression starts only after this line.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn

        ' Errors from the table build onward are skipped, and only Err.Number after the append is
        ' looked at.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 10)
            .Columns.Append("CSTM", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PROODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 14)
            ' Date columns use adDate, so ODRDTE, DELDTE, SENDDATE and the check dates hold date
            ' values rather than text.
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", DataTypeEnum.adDate, 10)
            .Columns.Append("ODRAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NETAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 5)
            .Columns.Append("DSCNTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVUSED", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVREST", DataTypeEnum.adDouble, 10)
            .Columns.Append("TARAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PARAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("STAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NDSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PDCNTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NOPAYAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKNBA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT", DataTypeEnum.adDate, 10)
            .Columns.Append("CHKNB2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT2", DataTypeEnum.adDate, 10)
            .Columns.Append("CHKNB3", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM3", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN3", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN3", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKDT3", DataTypeEnum.adDate, 10)
            .Columns.Append("PPAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("JPAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PNOPAYAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TINVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVNBR", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("OTINA", DataTypeEnum.adDouble, 10)
            .Columns.Append("INARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", DataTypeEnum.adDouble, 10)
            .Columns.Append("INBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", DataTypeEnum.adDouble, 10)
            .Columns.Append("TOTOUT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 2)
            .Columns.Append("NTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NTNETAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("FSTKAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NTTARAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NTTSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NLSHPDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("MAKER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIP", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ACNTER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CHOS1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", DataTypeEnum.adVarWChar, 1)
            Dim I As Integer
            ' Every column is marked nullable, so order rows may leave any amount, check or date
            ' field empty.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable
            Next I
            ' This is a composite index on PROODR then PKNO. It is not marked unique, so the same
            ' pair may appear in more than one row.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PROODRPKNO"
                .Columns.Append("PROODR")
                .Columns.Append("PKNO")
            End With
            ' The whole Index object is passed, so the optional column argument of Append is given
            ' Missing.Value to leave it out.
            tbl.Indexes.Append(indx0, Missing.Value)

            ' SENDDATE is sorted descending inside this index, so the newest send dates come
            ' first, with CSTM ordering rows that share a date.
            indx1 = New ADOX.Index
            With indx1
                .Name = "SENDDATECSTM"
                .Columns.Append("SENDDATE")
                ' The column is looked up by name in the index's own collection, so this line must
                ' follow its Append.
                .Columns("SENDDATE").SortOrder = SortOrderEnum.adSortDescending
                .Columns.Append("CSTM")
            End With
            tbl.Indexes.Append(indx1, Missing.Value)

            ' This index uses the reverse key order of SENDDATECSTM. Rows are grouped by customer
            ' first, then ordered newest SENDDATE first within each customer.
            indx2 = New ADOX.Index
            With indx2
                .Name = "CSTMSENDDATE"
                .Columns.Append("CSTM")
                .Columns.Append("SENDDATE")
                .Columns("SENDDATE").SortOrder = SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2, Missing.Value)

            ' The PKNO and ITMREC indexes each cover a single column and are not unique.
            indx3 = New ADOX.Index
            With indx3
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            tbl.Indexes.Append(indx3, Missing.Value)

            indx4 = New ADOX.Index
            With indx4
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx4, Missing.Value)

        End With
        ' Appending the table also writes its five indexes. A failure here, such as an existing
        ' TABLE1, is held in Err rather than raised.
        Cat.Tables.Append(tbl)

        ' Both branches release the table, connection and catalog in the same way, so the outcome
        ' of the append changes nothing the caller can observe.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        End If
    End Sub

End Module
