' Creates a new password-protected Jet database file named after PINO in MaInvDir, and defines one
' table in it with ADOX. Any existing file of that name is deleted first, so each call starts from
' an empty database. The table gets a fixed layout of text, double and date columns, including
' twenty numbered BQ/PK/DT groups, plus three indexes, and is then appended to the catalog. If
' that append raises one particular error number, the method removes the table named by PINO,
' builds the same layout again on a new catalog, and appends it. All state lives in shared
' variables (DbsName, strConn, Cat, CatConn, tbl, indx0 to indx2), and the catalog objects are set
' to Nothing on every path.
Partial Module MaShipping
    '  MY SHIPPING MODULE
    '--------------------
    Public Sub MaInvFile()
        ' Both branches build the same path, so the value of CC does not change the file name.
        ' MaInvDir is joined to PINO with no separator added, so it must already end with one:
        ' PINO "P123" gives MaInvDir & "P123.MDB".
        If CC = "CMB" Then
            DbsName = MaInvDir & PINO & ".MDB"
        Else
            DbsName = MaInvDir & PINO & ".MDB"
        End If

        ' TblName receives the PINO value, but the table built below is named from TblNameA.
        TblName = PINO
        ' Every call names the new table "TABLE1", whatever PINO is.
        TblNameA = "TABLE1"
        ' Dir$ returns an empty string when the file is missing, so a non-blank result means a
        ' file exists and is deleted. Error trapping is not active yet, so a failed Kill (for
        ' example, on a locked file) raises an exception here, before any database work.
        If Trim(Dir$(DbsName)) <> "" Then Kill(DbsName)
        ' After the Kill above, this test normally passes, so a fresh database is created on each
        ' run.
        If Trim(Dir$(DbsName)) = "" Then
            ' The password in PSWD becomes the database password of the new file. The same value
            ' must be supplied on every later open.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass()
            ' Catalog.Create makes the .MDB file and returns the open connection it used. The
            ' connection is closed at once, so the file is not held open before it is reopened
            ' below.
            CType(Cat.Create(strConn), ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        ' The database is reopened with the same password it was created with. Without the
        ' password, Jet refuses to open the file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection lets tables and indexes appended to Cat be
        ' written into this file.
        Cat.ActiveConnection = CatConn

        ' From here to the end of the method, any failing statement is skipped and execution
        ' continues. Err keeps the error number so it can be checked after the table append.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            ' Setting ParentCatalog before the columns are appended ties the table to the Jet
            ' provider, so the provider can apply column attributes such as Attributes.
            .ParentCatalog = Cat
            .Name = TblNameA
            ' In ADO type codes, 202 is variable-length Unicode text, 5 is double and 7 is date.
            ' The third argument is the defined size, the maximum character count for the text
            ' columns.
            .Columns.Append("ITMREC", 5, 5)
            .Columns.Append("CSREC", 5, 5)
            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("CODENBR", 202, 22)
            .Columns.Append("CBCNBR", 202, 22)
            .Columns.Append("PINBR", 202, 22)
            .Columns.Append("BRAND", 202, 15)
            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("YEA", 202, 15)
            .Columns.Append("CODEMDL", 202, 15)
            .Columns.Append("DES1", 202, 30)
            .Columns.Append("DES2", 202, 30)
            .Columns.Append("DES3", 202, 30)
            .Columns.Append("DES4", 202, 30)
            .Columns.Append("DES5", 202, 30)
            .Columns.Append("DES6", 202, 30)
            .Columns.Append("DES7", 202, 30)
            .Columns.Append("DES8", 202, 30)
            .Columns.Append("DES9", 202, 30)
            .Columns.Append("DES10", 202, 30)
            ' The DES, DESP, DESE and DESC blocks each hold ten 30-character text columns,
            ' numbered 1 to 10.
            .Columns.Append("DESP1", 202, 30)
            .Columns.Append("DESP2", 202, 30)
            .Columns.Append("DESP3", 202, 30)
            .Columns.Append("DESP4", 202, 30)
            .Columns.Append("DESP5", 202, 30)
            .Columns.Append("DESP6", 202, 30)
            .Columns.Append("DESP7", 202, 30)
            .Columns.Append("DESP8", 202, 30)
            .Columns.Append("DESP9", 202, 30)
            .Columns.Append("DESP10", 202, 30)
            .Columns.Append("DESE1", 202, 30)
            .Columns.Append("DESE2", 202, 30)
            .Columns.Append("DESE3", 202, 30)
            .Columns.Append("DESE4", 202, 30)
            .Columns.Append("DESE5", 202, 30)
            .Columns.Append("DESE6", 202, 30)
            .Columns.Append("DESE7", 202, 30)
            .Columns.Append("DESE8", 202, 30)
            .Columns.Append("DESE9", 202, 30)
            .Columns.Append("DESE10", 202, 30)
            .Columns.Append("DESC1", 202, 30)
            .Columns.Append("DESC2", 202, 30)
            .Columns.Append("DESC3", 202, 30)
            .Columns.Append("DESC4", 202, 30)
            .Columns.Append("DESC5", 202, 30)
            .Columns.Append("DESC6", 202, 30)
            .Columns.Append("DESC7", 202, 30)
            .Columns.Append("DESC8", 202, 30)
            .Columns.Append("DESC9", 202, 30)
            .Columns.Append("DESC10", 202, 30)
            .Columns.Append("BRCN", 5, 4)
            .Columns.Append("BTL1", 202, 90)
            .Columns.Append("BTL2", 202, 90)
            .Columns.Append("ORCN", 5, 4)
            .Columns.Append("OTL1", 202, 90)
            .Columns.Append("OTL2", 202, 90)
            .Columns.Append("CCDE", 202, 17)
            .Columns.Append("FBND", 202, 10)
            .Columns.Append("HSCODE", 202, 12)
            .Columns.Append("SRCN", 5, 4)
            ' Quantities, weights, prices and costs are all stored as doubles, so fractional
            ' values are kept.
            .Columns.Append("QTY", 5, 7)
            .Columns.Append("ODRQ", 5, 7)
            .Columns.Append("STK", 5, 7)
            .Columns.Append("PSTKQ", 5, 7)
            .Columns.Append("QNTY", 5, 5)
            .Columns.Append("PACK", 5, 6)
            .Columns.Append("NW", 5, 7)
            .Columns.Append("GW", 5, 7)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("CUNIT", 202, 5)
            .Columns.Append("USD", 202, 3)
            .Columns.Append("OUP", 5, 10)
            .Columns.Append("QUP", 5, 10)
            .Columns.Append("UP", 5, 10)
            .Columns.Append("UPCBC", 5, 10)
            .Columns.Append("UPINV", 5, 10)
            .Columns.Append("UPOTR", 5, 10)
            .Columns.Append("UPUDR", 5, 10)
            .Columns.Append("CST", 5, 10)
            .Columns.Append("PICST", 5, 10)
            .Columns.Append("STKCST", 5, 10)
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("FCTYNBR", 202, 22)
            .Columns.Append("DSCNT", 5, 7)
            .Columns.Append("MEA", 5, 8)
            .Columns.Append("MEMK", 202, 1)
            .Columns.Append("TSHQTY", 5, 7)
            .Columns.Append("PSHQTY", 5, 7)
            .Columns.Append("TARQTY", 5, 7)
            .Columns.Append("PARQTY", 5, 7)
            .Columns.Append("BATCH", 5, 2)
            .Columns.Append("PKNO", 202, 16)
            ' PINO is a 14-character text column, and two of the indexes below are built on it.
            .Columns.Append("PINO", 202, 14)
            .Columns.Append("STKMK", 202, 1)
            .Columns.Append("TRMK", 202, 1)
            .Columns.Append("PKMK", 202, 1)
            .Columns.Append("INSTK", 202, 1)
            .Columns.Append("CMB", 202, 1)
            .Columns.Append("OTRA", 202, 1)
            .Columns.Append("OTRB", 202, 1)
            .Columns.Append("OTRC", 202, 1)

            ' Twenty groups follow, numbered 01 to 20. Each group holds a double (BQ), a
            ' 16-character text (PK) and a date (DT), adding 60 columns. Code that reads these by
            ' building names from a number must stay within 01 to 20 and use two digits.
            .Columns.Append("BQ01", 5, 7)
            .Columns.Append("PK01", 202, 16)
            .Columns.Append("DT01", 7, 10)
            .Columns.Append("BQ02", 5, 7)
            .Columns.Append("PK02", 202, 16)
            .Columns.Append("DT02", 7, 10)
            .Columns.Append("BQ03", 5, 7)
            .Columns.Append("PK03", 202, 16)
            .Columns.Append("DT03", 7, 10)
            .Columns.Append("BQ04", 5, 7)
            .Columns.Append("PK04", 202, 16)
            .Columns.Append("DT04", 7, 10)
            .Columns.Append("BQ05", 5, 7)
            .Columns.Append("PK05", 202, 16)
            .Columns.Append("DT05", 7, 10)
            .Columns.Append("BQ06", 5, 7)
            .Columns.Append("PK06", 202, 16)
            .Columns.Append("DT06", 7, 10)
            .Columns.Append("BQ07", 5, 7)
            .Columns.Append("PK07", 202, 16)
            .Columns.Append("DT07", 7, 10)
            .Columns.Append("BQ08", 5, 7)
            .Columns.Append("PK08", 202, 16)
            .Columns.Append("DT08", 7, 10)
            .Columns.Append("BQ09", 5, 7)
            .Columns.Append("PK09", 202, 16)
            .Columns.Append("DT09", 7, 10)
            .Columns.Append("BQ10", 5, 7)
            .Columns.Append("PK10", 202, 16)
            .Columns.Append("DT10", 7, 10)
            .Columns.Append("BQ11", 5, 7)
            .Columns.Append("PK11", 202, 16)
            .Columns.Append("DT11", 7, 10)
            .Columns.Append("BQ12", 5, 7)
            .Columns.Append("PK12", 202, 16)
            .Columns.Append("DT12", 7, 10)
            .Columns.Append("BQ13", 5, 7)
            .Columns.Append("PK13", 202, 16)
            .Columns.Append("DT13", 7, 10)
            .Columns.Append("BQ14", 5, 7)
            .Columns.Append("PK14", 202, 16)
            .Columns.Append("DT14", 7, 10)
            .Columns.Append("BQ15", 5, 7)
            .Columns.Append("PK15", 202, 16)
            .Columns.Append("DT15", 7, 10)
            .Columns.Append("BQ16", 5, 7)
            .Columns.Append("PK16", 202, 16)
            .Columns.Append("DT16", 7, 10)
            .Columns.Append("BQ17", 5, 7)
            .Columns.Append("PK17", 202, 16)
            .Columns.Append("DT17", 7, 10)
            .Columns.Append("BQ18", 5, 7)
            .Columns.Append("PK18", 202, 16)
            .Columns.Append("DT18", 7, 10)
            .Columns.Append("BQ19", 5, 7)
            .Columns.Append("PK19", 202, 16)
            .Columns.Append("DT19", 7, 10)
            .Columns.Append("BQ20", 5, 7)
            .Columns.Append("PK20", 202, 16)
            .Columns.Append("DT20", 7, 10)
            ' These seven columns come after the numbered groups. The table has 103 + 60 + 7 = 170
            ' columns in all.
            .Columns.Append("OPICST", 5, 10)
            .Columns.Append("PPINO", 202, 14)
            .Columns.Append("UPBRANCH", 5, 7)
            .Columns.Append("CRUSD", 5, 7)
            .Columns.Append("INREC", 5, 5)
            .Columns.Append("OTQTY", 5, 7)
            .Columns.Append("OTR5", 202, 2)
            ' The loop runs over indexes 0 to 169 and sets Attributes to 2, which makes each
            ' column nullable. Rows can then be inserted without supplying every one of the 170
            ' fields. A column added to the list above is covered automatically, because the bound
            ' comes from Columns.Count.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = 2
            Next
            ' This is a two-column index ordered by PINO, then SRCN. Unique is not set, so
            ' duplicate pairs are allowed.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "PINOSRCN"
                .Columns.Append("PINO", 202)
                .Columns.Append("SRCN", 202)
            End With
            .Indexes.Append(indx0)

            ' This index orders rows by FCTY, then PINO, for lookups by that pair.
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "FCTYPINO"
                .Columns.Append("FCTY", 202)
                .Columns.Append("PINO", 202)
            End With
            .Indexes.Append(indx1)

            ' The index on ITMREC is also not unique, so repeated ITMREC values are accepted.
            indx2 = New ADOX.IndexClass
            With indx2
                .Name = "ITMREC"
                .Columns.Append("ITMREC", 202)
            End With
            .Indexes.Append(indx2)
        End With
        Cat.Tables.Append(tbl)
        ' Only this exact error number leads to the rebuild path. Any other error, or no error,
        ' falls to the Else branch, which just releases the objects.
        If Err.Number = -2147217857 Then
            ' This removes the table named by the PINO value, not the TABLE1 name used for the new
            ' table.
            Cat.Tables.Delete(PINO)
            tbl = Nothing
            ' The connection and catalog are closed and released before new ones are made, so the
            ' rebuild does not reuse the failed catalog's state.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
            ' A new catalog and a new connection object replace the released ones, and the
            ' catalog's ActiveConnection is then set twice in a row.
            Cat = New ADOX.CatalogClass
            CatConn = New ADODB.Connection
            Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat.ActiveConnection = CatConn
            ' The column list, sizes, types and indexes from here on repeat the first definition
            ' exactly. A change to the layout must be made in both places, or the two paths will
            ' produce different tables.
            tbl = New ADOX.TableClass
            With tbl
                .ParentCatalog = Cat
                .Name = TblNameA
                .Columns.Append("ITMREC", 5, 5)
                .Columns.Append("CSREC", 5, 5)
                .Columns.Append("OURNBR", 202, 22)
                .Columns.Append("NBR", 202, 22)
                .Columns.Append("CODENBR", 202, 22)
                .Columns.Append("CBCNBR", 202, 22)
                .Columns.Append("PINBR", 202, 22)
                .Columns.Append("BRAND", 202, 15)
                .Columns.Append("MODELA", 202, 15)
                .Columns.Append("MODELB", 202, 15)
                .Columns.Append("YEA", 202, 15)
                .Columns.Append("CODEMDL", 202, 15)
                .Columns.Append("DES1", 202, 30)
                .Columns.Append("DES2", 202, 30)
                .Columns.Append("DES3", 202, 30)
                .Columns.Append("DES4", 202, 30)
                .Columns.Append("DES5", 202, 30)
                .Columns.Append("DES6", 202, 30)
                .Columns.Append("DES7", 202, 30)
                .Columns.Append("DES8", 202, 30)
                .Columns.Append("DES9", 202, 30)
                .Columns.Append("DES10", 202, 30)
                .Columns.Append("DESP1", 202, 30)
                .Columns.Append("DESP2", 202, 30)
                .Columns.Append("DESP3", 202, 30)
                .Columns.Append("DESP4", 202, 30)
                .Columns.Append("DESP5", 202, 30)
                .Columns.Append("DESP6", 202, 30)
                .Columns.Append("DESP7", 202, 30)
                .Columns.Append("DESP8", 202, 30)
                .Columns.Append("DESP9", 202, 30)
                .Columns.Append("DESP10", 202, 30)
                .Columns.Append("DESE1", 202, 30)
                .Columns.Append("DESE2", 202, 30)
                .Columns.Append("DESE3", 202, 30)
                .Columns.Append("DESE4", 202, 30)
                .Columns.Append("DESE5", 202, 30)
                .Columns.Append("DESE6", 202, 30)
                .Columns.Append("DESE7", 202, 30)
                .Columns.Append("DESE8", 202, 30)
                .Columns.Append("DESE9", 202, 30)
                .Columns.Append("DESE10", 202, 30)
                .Columns.Append("DESC1", 202, 30)
                .Columns.Append("DESC2", 202, 30)
                .Columns.Append("DESC3", 202, 30)
                .Columns.Append("DESC4", 202, 30)
                .Columns.Append("DESC5", 202, 30)
                .Columns.Append("DESC6", 202, 30)
                .Columns.Append("DESC7", 202, 30)
                .Columns.Append("DESC8", 202, 30)
                .Columns.Append("DESC9", 202, 30)
                .Columns.Append("DESC10", 202, 30)
                .Columns.Append("BRCN", 5, 4)
                .Columns.Append("BTL1", 202, 90)
                .Columns.Append("BTL2", 202, 90)
                .Columns.Append("ORCN", 5, 4)
                .Columns.Append("OTL1", 202, 90)
                .Columns.Append("OTL2", 202, 90)
                .Columns.Append("CCDE", 202, 17)
                .Columns.Append("FBND", 202, 10)
                .Columns.Append("HSCODE", 202, 12)
                .Columns.Append("SRCN", 5, 4)
                .Columns.Append("QTY", 5, 7)
                .Columns.Append("ODRQ", 5, 7)
                .Columns.Append("STK", 5, 7)
                .Columns.Append("PSTKQ", 5, 7)
                .Columns.Append("QNTY", 5, 5)
                .Columns.Append("PACK", 5, 6)
                .Columns.Append("NW", 5, 7)
                .Columns.Append("GW", 5, 7)
                .Columns.Append("UNIT", 202, 5)
                .Columns.Append("CUNIT", 202, 5)
                .Columns.Append("USD", 202, 3)
                .Columns.Append("OUP", 5, 10)
                .Columns.Append("QUP", 5, 10)
                .Columns.Append("UP", 5, 10)
                .Columns.Append("UPCBC", 5, 10)
                .Columns.Append("UPINV", 5, 10)
                .Columns.Append("UPOTR", 5, 10)
                .Columns.Append("UPUDR", 5, 10)
                .Columns.Append("CST", 5, 10)
                .Columns.Append("PICST", 5, 10)
                .Columns.Append("STKCST", 5, 10)
                .Columns.Append("FCTY", 202, 8)
                .Columns.Append("FCTYNBR", 202, 22)
                .Columns.Append("DSCNT", 5, 7)
                .Columns.Append("MEA", 5, 8)
                .Columns.Append("MEMK", 202, 1)
                .Columns.Append("TSHQTY", 5, 7)
                .Columns.Append("PSHQTY", 5, 7)
                .Columns.Append("TARQTY", 5, 7)
                .Columns.Append("PARQTY", 5, 7)
                .Columns.Append("BATCH", 5, 2)
                .Columns.Append("PKNO", 202, 16)
                .Columns.Append("PINO", 202, 14)
                .Columns.Append("STKMK", 202, 1)
                .Columns.Append("TRMK", 202, 1)
                .Columns.Append("PKMK", 202, 1)
                .Columns.Append("INSTK", 202, 1)
                .Columns.Append("CMB", 202, 1)
                .Columns.Append("OTRA", 202, 1)
                .Columns.Append("OTRB", 202, 1)
                .Columns.Append("OTRC", 202, 1)

                .Columns.Append("BQ01", 5, 7)
                .Columns.Append("PK01", 202, 16)
                .Columns.Append("DT01", 7, 10)
                .Columns.Append("BQ02", 5, 7)
                .Columns.Append("PK02", 202, 16)
                .Columns.Append("DT02", 7, 10)
                .Columns.Append("BQ03", 5, 7)
                .Columns.Append("PK03", 202, 16)
                .Columns.Append("DT03", 7, 10)
                .Columns.Append("BQ04", 5, 7)
                .Columns.Append("PK04", 202, 16)
                .Columns.Append("DT04", 7, 10)
                .Columns.Append("BQ05", 5, 7)
                .Columns.Append("PK05", 202, 16)
                .Columns.Append("DT05", 7, 10)
                .Columns.Append("BQ06", 5, 7)
                .Columns.Append("PK06", 202, 16)
                .Columns.Append("DT06", 7, 10)
                .Columns.Append("BQ07", 5, 7)
                .Columns.Append("PK07", 202, 16)
                .Columns.Append("DT07", 7, 10)
                .Columns.Append("BQ08", 5, 7)
                .Columns.Append("PK08", 202, 16)
                .Columns.Append("DT08", 7, 10)
                .Columns.Append("BQ09", 5, 7)
                .Columns.Append("PK09", 202, 16)
                .Columns.Append("DT09", 7, 10)
                .Columns.Append("BQ10", 5, 7)
                .Columns.Append("PK10", 202, 16)
                .Columns.Append("DT10", 7, 10)
                .Columns.Append("BQ11", 5, 7)
                .Columns.Append("PK11", 202, 16)
                .Columns.Append("DT11", 7, 10)
                .Columns.Append("BQ12", 5, 7)
                .Columns.Append("PK12", 202, 16)
                .Columns.Append("DT12", 7, 10)
                .Columns.Append("BQ13", 5, 7)
                .Columns.Append("PK13", 202, 16)
                .Columns.Append("DT13", 7, 10)
                .Columns.Append("BQ14", 5, 7)
                .Columns.Append("PK14", 202, 16)
                .Columns.Append("DT14", 7, 10)
                .Columns.Append("BQ15", 5, 7)
                .Columns.Append("PK15", 202, 16)
                .Columns.Append("DT15", 7, 10)
                .Columns.Append("BQ16", 5, 7)
                .Columns.Append("PK16", 202, 16)
                .Columns.Append("DT16", 7, 10)
                .Columns.Append("BQ17", 5, 7)
                .Columns.Append("PK17", 202, 16)
                .Columns.Append("DT17", 7, 10)
                .Columns.Append("BQ18", 5, 7)
                .Columns.Append("PK18", 202, 16)
                .Columns.Append("DT18", 7, 10)
                .Columns.Append("BQ19", 5, 7)
                .Columns.Append("PK19", 202, 16)
                .Columns.Append("DT19", 7, 10)
                .Columns.Append("BQ20", 5, 7)
                .Columns.Append("PK20", 202, 16)
                .Columns.Append("DT20", 7, 10)
                .Columns.Append("OPICST", 5, 10)
                .Columns.Append("PPINO", 202, 14)
                .Columns.Append("UPBRANCH", 5, 7)
                .Columns.Append("CRUSD", 5, 7)
                .Columns.Append("INREC", 5, 5)
                .Columns.Append("OTQTY", 5, 7)
                .Columns.Append("OTR5", 202, 2)

                ' As in the first pass, all 170 columns are made nullable before the indexes are
                ' defined.
                For i As Integer = 0 To tbl.Columns.Count - 1
                    .Columns(i).Attributes = 2
                Next
                indx0 = New ADOX.IndexClass
                With indx0
                    .Name = "PINOSRCN"
                    .Columns.Append("PINO", 202)
                    .Columns.Append("SRCN", 202)
                End With
                .Indexes.Append(indx0)

                indx1 = New ADOX.IndexClass
                With indx1
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY", 202)
                    .Columns.Append("PINO", 202)
                End With
                .Indexes.Append(indx1)

                indx2 = New ADOX.IndexClass
                With indx2
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", 202)
                End With
                .Indexes.Append(indx2)
            End With
            ' This second append is not checked. With error trapping still active, any failure
            ' here is skipped silently.
            Cat.Tables.Append(tbl)
            ' The table, connection and catalog are released on this path so the database file is
            ' not left open.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This is the path for a successful append and for any other error. It releases the
            ' same objects as the rebuild path, so the shared variables end as Nothing and CatConn
            ' is closed whichever branch runs.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
