' Creates or reopens a password-protected Jet packing database and adds a packing table to it,
' choosing the file and table name from the shared flags DD and CC and the packing number PKNO.
' MaPkFile creates the .MDB with ADOX when the file is missing, opens it over an ADODB connection
' with PSWD, and builds a table with a fixed column layout and two indexes. From the table build
' onward runtime errors are skipped, and the outcome is read back from Err.Number to decide
' whether the table is rebuilt, a table is deleted, or Pk2ToPk2 is called next. Cat, CatConn and
' tbl are shared variables declared outside this routine, and every branch releases them before
' the routine ends.
Imports ADOX
Imports ADODB

Partial Module MaShipping
    ''' <summary>
    ''' Takes no arguments and returns nothing, so it must be called with DD, CC, PKNO, PKG, PSWD,
    ''' MaPkDir and PkDir already set; all of its results are the database file and the shared
    ''' variables it leaves behind.
    ''' </summary>
    Sub MaPkFile()
        ' Sample packings take priority over CC: when DD is SMPLE the table is PKSAMPLE in
        ' PKSAMPLE.MDB, whatever CC holds.
        If DD = "SMPLE" Then
            TblName = "PKSAMPLE"
            DbsNameA = MaPkDir & "PKSAMPLE.MDB"
        Else
            TblName = "TABLE1"
            ' Combined packings share one fixed file, CMBPK.MDB, while other packings get one file
            ' per packing number, so a PKNO of 1234 gives MaPkDir & "1234.MDB".
            If CC = "CMB" Then
                DbsNameA = MaPkDir & "CMBPK.MDB"
            Else
                ' Only this path sets DbsName, and it points at the group file under PkDir rather
                ' than MaPkDir.
                DbsName = PkDir & "PKGROUP.MDB"
                DbsNameA = MaPkDir & PKNO & ".MDB"
            End If
        End If
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when it is missing; an existing file is reused with whatever tables it already
        ' holds.
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes an empty Jet database protected by PSWD; the catalog is then
            ' released, and the work below goes through a connection opened on its own.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' This connection string passes the same PSWD used at creation; the strConn assigned just
        ' above carries no password and is not what this call opens.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the routine every runtime error is skipped and execution moves
        ' to the next statement, while Err keeps the last error raised for the checks at the end.
        On Error Resume Next
        ' The table is built in memory first; nothing is written to the database until
        ' Cat.Tables.Append adds it to the catalog.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Every column is either adDouble or adVarWChar; for adVarWChar the size is the
            ' maximum length in characters, so NBR takes up to 22 characters and OTL1 up to 90.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("S1", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PK1", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PK1S", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTL", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("S2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PK2", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PK2S", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CTN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CTN1", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            ' Four groups of ten 30-character text columns follow, DES, DESP, DESE and DESC, each
            ' numbered 1 to 10.
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("A1", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Quantity, weight and measurement columns such as SQ, Q, NW, GW and MEA are adDouble,
            ' so fractional values are kept as entered.
            .Columns.Append("SQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("Q", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TMEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("RCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NRCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MWMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("INVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CTNIDX", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CTNSORT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)
            ' Runs after all columns are appended so that Count covers the whole layout; assigning
            ' adColNullable replaces any other attribute, so every column accepts Null and rows
            ' can be written with only some fields filled.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index is named after its single column and is neither unique nor primary, so
            ' repeated ITMREC or PIODNB values are allowed.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PIODNB", "PIODNB")
        End With
        ' This step fails when the file already holds a table named TblName, as happens on a
        ' reused file; because errors are skipped, that failure shows only through Err.Number
        ' below.
        Cat.Tables.Append(tbl)
        ' For combined packings the file name is fixed, so each run deletes the TblName table and
        ' builds the table again on a fresh catalog and connection. Errors here are ignored as
        ' well.
        If CC = "CMB" Then
            ' The delete works whether the table is the one just appended or an older one left
            ' from an earlier run, since both carry the name TblName.
            Cat.Tables.Delete(TblName)
            tbl = Nothing
            CatConn.Close()
            Cat = Nothing
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";"
            Cat = New Catalog
            CatConn = New Connection
            ' The reopened connection again supplies PSWD, the password the file was created with.
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            tbl = New Table
            With tbl
                .ParentCatalog = Cat
                .Name = TblName
                ' Any change to the column list above has to be repeated here, or the rebuilt
                ' combined table ends up with a layout different from the per-packing and sample
                ' tables.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("S1", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("PK1", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PK1S", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PKTL", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("S2", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("PK2", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PK2S", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("CTN", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("CTN1", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("A1", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("SQ", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("Q", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TNW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TGW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TMEA", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("RCN", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("NRCN", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("NMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("MWMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)
                .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("INVAMT", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("CTNIDX", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("CTNSORT", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PKTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTR1", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTR2", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTR3", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTR4", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)
                ' As in the first build, every column is made nullable after all of them are
                ' appended, so Count includes the full list.
                For I As Integer = 0 To tbl.Columns.Count - 1
                    .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                .Indexes.Append("ITMREC", "ITMREC")
                .Indexes.Append("PIODNB", "PIODNB")
            End With
            ' No error check follows this second append, so a failure here leaves the combined
            ' file without the table and nothing reports it.
            Cat.Tables.Append(tbl)
            ' The combined path releases its objects and ends here without calling Pk2ToPk2,
            ' whatever errors the rebuild raised.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Compares against one specific provider error number; Err.Number is the last error
            ' raised since skipping began, so a failure in opening or building the table is read
            ' the same way as one in the append, and any other number, including 0 when nothing
            ' failed, goes to the Else branch.
            If Err.Number = -2147217857 Then
                ' On that error the existing file is kept; with PKG set to DELE a table named by
                ' the packing number PKNO is also deleted from the open catalog, otherwise the
                ' catalog is left as it is.
                If PKG = "DELE" Then
                    Cat.Tables.Delete(PKNO)
                End If
            Else
                ' Reached when the last error differs from that number or nothing failed; the
                ' objects are released first, so no catalog or connection from this routine is
                ' held open while Pk2ToPk2 runs.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                ' A PKG of TFRUSE skips the follow-up step; any other PKG value calls Pk2ToPk2.
                If PKG <> "TFRUSE" Then
                    Pk2ToPk2()
                End If
                ' Exit Sub skips the cleanup below, which has already been done on this path.
                Exit Sub
            End If
            ' Cleanup for the matched-error path: whether or not the DELE deletion ran, the
            ' routine ends with the catalog and connection closed and Pk2ToPk2 not called.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
