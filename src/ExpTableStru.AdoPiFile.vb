' Makes sure a password-protected Jet database, named from OPIDIR and PINO, exists and holds
' TABLE1 with the current column layout and indexes. If the file is missing it is created first,
' and HaveMdb records whether the file already existed ("Y") or was just created ("N"). The sub
' then tries to append a freshly built TABLE1 with all errors suppressed. If that append fails
' with one particular error number, the table already in the file is upgraded instead: missing
' column groups are added, and the indexes are rebuilt when the PINBR index is absent. On any
' other outcome the connection is closed and FirstOPenFile is called; all working state (Cat,
' CatConn, tbl, the index objects, FF1, GG1, ClmAdd) lives in module-level variables shared with
' the rest of ExpTableStru.
Option Strict Off
Option Explicit On
Partial Module ExpTableStru
    ''' <summary>
    ''' Reads OPIDIR, PINO and PSWD and writes DbsName, TblName, strConn, HaveMdb and possibly
    ''' ClmAdd, so those globals must be set before the call.
    ''' </summary>
    Public Sub AdoPiFile()
        ' OPIDIR is joined to PINO with no separator added, so it must already end in a path
        ' separator; for example, OPIDIR "D:\OUT\" and PINO "P001" give "D:\OUT\P001.MDB".
        DbsName = OPIDIR & PINO & ".MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so this branch runs only when
        ' the database file does not exist yet.
        If Trim(Dir(DbsName)) = "" Then

            ' The password goes into the creation string, so the new file is protected with PSWD
            ' and can be reopened below with the same password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' ActiveConnection is typed as Object, hence the cast. Closing the connection that
            ' Create opened releases the new file before it is reopened through CatConn.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If
        ' Create a block level connection
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on every runtime error is skipped silently. The only check is Err.Number after
        ' the table append, and it reports the latest error raised since this statement, not
        ' necessarily one from the append itself.
        On Error Resume Next
        tbl = New ADOX.Table
        ' Double loop counter, also used below to index the Columns collection.
        Dim s As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Columns.Append takes name, ADO data type code and defined size. In this list, 5 is a
            ' double, 202 is variable-length Unicode text and 7 is a date, so "OURNBR", 202, 22 is
            ' a text column of up to 22 characters.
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

            ' Twenty repeating triples follow, numbered 01 to 20. Each triple is a numeric BQ, a
            ' 16-character PK and a date DT.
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
            .Columns.Append("UPBRANCH", 5, 10)
            .Columns.Append("CRUSD", 5, 7)
            .Columns.Append("INREC", 5, 5)
            .Columns.Append("OTQTY", 5, 7)
            ' Every column from SASONBR through CSREC2 is also appended by the existing-table
            ' branch when missing, with the same type and size. A change to any of these needs the
            ' matching change there.
            .Columns.Append("SASONBR", 202, 22)
            .Columns.Append("SDES1", 202, 30)
            .Columns.Append("SDES2", 202, 30)
            .Columns.Append("FANM", 202, 8)
            .Columns.Append("OTR5", 202, 2)
            .Columns.Append("BARCODENBR", 202, 22)
            .Columns.Append("NCMNBR", 202, 22)
            .Columns.Append("SPMARK", 202, 30)
            .Columns.Append("SPMARKCSTM", 202, 30)
            .Columns.Append("SPMARKFCTY", 202, 30)
            .Columns.Append("INSPECTRPT", 202, 200)
            .Columns.Append("CSTDLR", 202, 3)
            .Columns.Append("CFTCBM", 202, 1)
            .Columns.Append("LENGTH", 5, 8)
            .Columns.Append("WIDTH", 5, 8)
            .Columns.Append("HEIGHT", 5, 8)
            .Columns.Append("CMINCH", 202, 1)
            .Columns.Append("HPLINKADD", 202, 200)
            .Columns.Append("PK1", 5, 5)
            .Columns.Append("PK2", 5, 5)
            .Columns.Append("PKTL", 202, 2)
            .Columns.Append("PKMERGE", 5, 5)
            .Columns.Append("CSREC2", 202, 15)

            ' Assigning Attributes replaces any other flags with adColNullable alone, so every
            ' column appended above accepts Null values.
            For s = 0 To .Columns.Count - 1
                .Columns(s).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next s

            ' Eight indexes are built, each named after its first column. The existing-table
            ' branch rebuilds this exact set, so both lists must stay in step.
            indx0 = New ADOX.Index()
            indx0.Name = "ITMREC"
            indx0.Columns.Append("ITMREC")
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index()
            indx1.Name = "NBR"
            indx1.Columns.Append("NBR")
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index()
            indx2.Name = "OURNBR"
            indx2.Columns.Append("OURNBR")
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index()
            indx3.Name = "CSREC"
            indx3.Columns.Append("CSREC")
            tbl.Indexes.Append(indx3)
            ' FCTY is the only composite index: it orders by FCTY first, then by ITMREC within
            ' each FCTY value.
            indx4 = New ADOX.Index()
            indx4.Name = "FCTY"
            indx4.Columns.Append("FCTY")
            indx4.Columns.Append("ITMREC")
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index()
            indx5.Name = "BRCN"
            indx5.Columns.Append("BRCN")
            tbl.Indexes.Append(indx5)
            indx6 = New ADOX.Index()
            indx6.Name = "PINBR"
            indx6.Columns.Append("PINBR")
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.Index()
            indx7.Name = "FCTYNBR"
            indx7.Columns.Append("FCTYNBR")
            tbl.Indexes.Append(indx7)

        End With
        ' Appending writes the table definition into the database file. Because errors are
        ' suppressed, a failure here only shows up in Err.Number.
        Cat.Tables.Append(tbl)
        ' Only this exact error number leads to the upgrade of the stored TABLE1. Any other value,
        ' including 0 after a successful append, falls through to the final Else.
        If Err.Number = -2147217857 Then

            ' The table built above is discarded. This branch works only on the stored TABLE1
            ' through Cat.Tables, using the literal name that matches TblName.
            tbl = Nothing
            ' FF1 serves as a found flag. Each scan below compares every column name against one
            ' marker and sets "HAVE" on a match, and FF1 is cleared before the next scan.
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "SASONBR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' For example, a file whose TABLE1 lacks SASONBR gets that column appended as
            ' 22-character text, and ClmAdd is set to "Y". ClmAdd is never cleared in this sub, so
            ' it keeps any earlier value when nothing is added.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SASONBR", 202, 22)
                ' -1 is the numeric form of True. The property lets the text column store empty
                ' strings as well as Null.
                Cat.Tables("TABLE1").Columns("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""

            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "SDES1" Then
                    FF1 = "HAVE"
                End If
            Next
            ' Only SDES1 is checked, and SDES2 is added together with it. A table that has SDES1
            ' but lacks SDES2 is therefore left unchanged.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SDES1", 202, 30)
                Cat.Tables("TABLE1").Columns("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", 202, 30)
                Cat.Tables("TABLE1").Columns("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "FANM" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("FANM", 202, 8)
                Cat.Tables("TABLE1").Columns("FANM").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "OTR5" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("OTR5", 202, 2)
                Cat.Tables("TABLE1").Columns("OTR5").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "BARCODENBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("BARCODENBR", 202, 22)
                Cat.Tables("TABLE1").Columns("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "NCMNBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("NCMNBR", 202, 22)
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "SPMARK" Then
                    FF1 = "HAVE"
                End If
            Next
            ' SPMARK stands for a group of three columns. From this group onward, adding columns
            ' no longer sets ClmAdd, so ClmAdd reports only the groups from SASONBR through
            ' NCMNBR.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SPMARK", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARK").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SPMARKCSTM", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARKCSTM").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SPMARKFCTY", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARKFCTY").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "INSPECTRPT" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("INSPECTRPT", 202, 200)
                Cat.Tables("TABLE1").Columns("INSPECTRPT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "CSTDLR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' CSTDLR is the marker for itself and CFTCBM; both are added only when CSTDLR is
            ' absent.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSTDLR", 202, 3)
                Cat.Tables("TABLE1").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CFTCBM", 202, 1)
                Cat.Tables("TABLE1").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "LENGTH" Then
                    FF1 = "HAVE"
                End If
            Next
            ' LENGTH marks a group of four columns: LENGTH, WIDTH and HEIGHT as doubles, and
            ' CMINCH as one-character text.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("LENGTH", 5, 8)
                ' True is used here where the other groups use -1. Both give the property the same
                ' boolean value.
                Cat.Tables("TABLE1").Columns("LENGTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("WIDTH", 5, 8)
                Cat.Tables("TABLE1").Columns("WIDTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("HEIGHT", 5, 8)
                Cat.Tables("TABLE1").Columns("HEIGHT").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CMINCH", 202, 1)
                Cat.Tables("TABLE1").Columns("CMINCH").Properties("Jet OLEDB:allow zero length").Value = True

            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "HPLINKADD" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("HPLINKADD", 202, 200)
                Cat.Tables("TABLE1").Columns("HPLINKADD").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "PK1" Then
                    FF1 = "HAVE"
                End If
            Next
            ' PK1 stands for PK1, PK2 and PKTL. Its presence alone decides whether any of the
            ' three is added.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PK1", 5, 5)
                Cat.Tables("TABLE1").Columns("PK1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK2", 5, 5)
                Cat.Tables("TABLE1").Columns("PK2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PKTL", 202, 2)
                Cat.Tables("TABLE1").Columns("PKTL").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For s = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "PKMERGE" Then
                    FF1 = "HAVE"
                End If
            Next
            ' PKMERGE is the marker for itself and CSREC2, the last two columns of the current
            ' layout.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PKMERGE", 5, 5)
                Cat.Tables("TABLE1").Columns("PKMERGE").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CSREC2", 202, 15)
                Cat.Tables("TABLE1").Columns("CSREC2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            ' The PINBR index serves as the marker for the current index set. FF1 was cleared just
            ' before, so "HAVE" here reflects only this scan.
            Dim p As Double
            For p = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                If Cat.Tables("TABLE1").Indexes(p).Name = "PINBR" Then
                    FF1 = "HAVE"
                End If
            Next
            GG1 = ""
            ' With no PINBR index, the six older indexes are dropped so they can be re-appended
            ' under the same names. An index that is already missing makes Delete raise an error,
            ' which is skipped silently.
            If FF1 <> "HAVE" Then
                GG1 = "DELE"
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables("TABLE1").Indexes.Delete("NBR")
                Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                Cat.Tables("TABLE1").Indexes.Delete("CSREC")
                Cat.Tables("TABLE1").Indexes.Delete("FCTY")
                Cat.Tables("TABLE1").Indexes.Delete("BRCN")

            End If
            FF1 = ""
            ' GG1 carries the decision from the scan into the rebuild. The full set of eight
            ' indexes is appended, including PINBR and FCTYNBR, which were not deleted above.
            If GG1 = "DELE" Then

                indx0 = New ADOX.Index()
                indx0.Name = "ITMREC"
                indx0.Columns.Append("ITMREC")
                Cat.Tables("TABLE1").Indexes.Append(indx0)

                indx1 = New ADOX.Index()
                indx1.Name = "NBR"
                indx1.Columns.Append("NBR")
                Cat.Tables("TABLE1").Indexes.Append(indx1)

                indx2 = New ADOX.Index()
                indx2.Name = "OURNBR"
                indx2.Columns.Append("OURNBR")
                Cat.Tables("TABLE1").Indexes.Append(indx2)

                indx3 = New ADOX.Index()
                indx3.Name = "CSREC"
                indx3.Columns.Append("CSREC")
                Cat.Tables("TABLE1").Indexes.Append(indx3)

                indx4 = New ADOX.Index()
                indx4.Name = "FCTY"
                indx4.Columns.Append("FCTY")
                indx4.Columns.Append("ITMREC")
                Cat.Tables("TABLE1").Indexes.Append(indx4)

                indx5 = New ADOX.Index()
                indx5.Name = "BRCN"
                indx5.Columns.Append("BRCN")
                Cat.Tables("TABLE1").Indexes.Append(indx5)

                indx6 = New ADOX.Index()
                indx6.Name = "PINBR"
                indx6.Columns.Append("PINBR")
                Cat.Tables("TABLE1").Indexes.Append(indx6)

                indx7 = New ADOX.Index()
                indx7.Name = "FCTYNBR"
                indx7.Columns.Append("FCTYNBR")
                Cat.Tables("TABLE1").Indexes.Append(indx7)
            End If
            ' Resets the flag and releases the connection and catalog, so the database file is no
            ' longer held open after an upgrade.
            GG1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached when the append did not fail with the specific error number, normally
            ' because a new TABLE1 was just written. The connection is released before
            ' FirstOPenFile runs, and FirstOPenFile is called only on this path.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFile()
        End If
    End Sub
End Module
