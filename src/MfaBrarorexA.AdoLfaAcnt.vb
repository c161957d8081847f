' Makes sure a password-protected Jet database file exists for the current MFA value and that it
' holds TABLE1 with the expected account columns and indexes. When Dir finds no file, an ADOX
' Catalog creates it; the file is then reopened through an ADODB connection, which the catalog
' uses for all schema changes. A full table definition is built in memory and appended. If that
' append raises one specific error code, the existing TABLE1 is instead extended with whichever of
' two column groups it lacks. Everything after On Error Resume Next runs with errors suppressed,
' and both branches close the connection and drop the catalog before returning.
Imports ADOX

Partial Module MfaBrarorexA
    ''' <summary>
    ''' Works only through shared variables (DbsName, TblName, strConn, Cat, CatConn, tbl, the indx
    ''' objects, AA1), with no parameters or return value, so callers see its effect only in the
    ''' database file on disk.
    ''' </summary>
    Sub AdoLfaAcnt()
        ' The directory, MFA and the .MDB extension are joined with no separator added, so
        ' LfaChAcntDir must already end in a path separator; for example, a directory of D:\ACNT\
        ' and an MFA of A01 give D:\ACNT\A01.MDB.
        DbsName = LfaChAcntDir & MFA & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so creation runs only when the file is
        ' absent; an existing file is never recreated or overwritten.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" _
                & "Data Source=" & DbsName & ";" _
                & "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create makes the empty MDB with the PSWD database password taken from the
            ' connection string; the catalog is released at once because the later steps open
            ' their own connection.
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";"
        Cat = New Catalog()
        ' The connection carries the same PSWD password; binding the catalog to it sends the table
        ' and column changes below into this file.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";" _
            & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on every failing statement is skipped silently, including column, index and
        ' table appends, so the outcome is visible only through Err.Number at the branch below.
        On Error Resume Next
        ' The table is built in memory first and nothing reaches the file until Cat.Tables.Append,
        ' so the column order here becomes the column order of a newly created table.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 14)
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
            .Columns.Append("CHKNB2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", DataTypeEnum.adVarWChar, 14)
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
            .Columns.Append("SCSTDLR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", DataTypeEnum.adDouble, 10)
            .Columns.Append("TAXPCNT", DataTypeEnum.adDouble, 7)
            .Columns.Append("CDLR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)

            ' Marks every column nullable so rows can be written with fields left empty; it must
            ' run after all columns are appended so that it covers every one of them.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' Each index is created, given its columns by name and attached to the table before
            ' the table is appended, so a new table gets all of its indexes in one step.
            indx0 = New Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New Index
            With indx4
                .Name = "ODRDTE"
                .Columns.Append("ODRDTE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New Index
            With indx6
                ' CODEPINO is a composite index over CODE and then PINUMBER, in that column order.
                .Name = "CODEPINO"
                .Columns.Append("CODE", DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)
        End With
        ' The in-memory table reaches the file only here; the branch below reads TABLE1 back from
        ' Cat.Tables rather than using tbl.
        Cat.Tables.Append(tbl)
        ' Under Resume Next, Err still holds the most recent suppressed error, so this test
        ' reflects the last failure since error handling was switched off, not only the failure of
        ' the append.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = ""
            ' Scans the existing columns by name and sets the AA1 flag to HAVE on a match; the
            ' flag is reset before each scan so that one check cannot leak into the next.
            For jj As Integer = 0 To (Cat.Tables("TABLE1").Columns.Count - 1)
                If Cat.Tables("TABLE1").Columns(jj).Name = "SCSTDLR" Then
                    AA1 = "HAVE"
                End If
            Next
            ' Only SCSTDLR is tested, yet DLRRATE is added with it, so the two act as a pair: a
            ' table that has SCSTDLR is assumed to have DLRRATE too.
            If AA1 = "" Then
                Cat.Tables("TABLE1").Columns.Append("SCSTDLR", DataTypeEnum.adVarWChar, 3)
                ' Setting Allow Zero Length to True lets the new text column hold empty strings as
                ' well as nulls.
                Cat.Tables("TABLE1").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DLRRATE", DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("DRLRATE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""
            AA1 = ""
            For jj As Integer = 0 To (Cat.Tables("TABLE1").Columns.Count - 1)
                If Cat.Tables("TABLE1").Columns(jj).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            ' TAXPCNT likewise stands for the group TAXPCNT, CDLR and CNTY, which are appended
            ' together only when TAXPCNT is missing.
            If AA1 = "" Then
                Cat.Tables("TABLE1").Columns.Append("TAXPCNT", DataTypeEnum.adDouble, 7)
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CDLR", DataTypeEnum.adVarWChar, 3)
                Cat.Tables("TABLE1").Columns("CDLR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)
                Cat.Tables("TABLE1").Columns("CNTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""
            ' Closing the connection and releasing the catalog here keeps the file from staying
            ' open after the column additions.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' On any other outcome the built table object is dropped and the connection closed the
            ' same way; a different error from the append leaves no trace beyond Err.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
