' Prepares a password-protected Jet .MDB file named after PKNO and makes sure it holds a TABLE1
' with the current columns and indexes. The folder is chosen from PkKind and PkKind2: the CMB and
' MORE folders always get a new file, while the default folder keeps an existing file and reports
' it through HaveMdb. The routine then tries to append a newly defined TABLE1. If the catalog
' reports that the table already exists, it adds any later columns that are missing and rebuilds
' the indexes when fewer than three are present. All of this goes through the shared Cat, CatConn,
' tbl and index variables, which are closed and released before returning, and errors after the
' connection opens are suppressed.
Partial Module MfaBrarorexA
    Sub AdoPkFileexp()
        ' Loop counter over column collections; as a Double it is passed straight to the
        ' collection indexer.
        Dim C As Double
        ' The table name is fixed here, but the upgrade block below spells "TABLE1" literally
        ' rather than reading TblName, so both must change together.
        TblName = "TABLE1"
        ' No separator is inserted between the folder and PKNO, so each folder variable must
        ' already end with a path separator; with PKNO 123 the file is the folder followed by
        ' 123.MDB.
        If PkKind = "CMB" Then
            DbsName = ExpCmbPkDir & PKNO & ".MDB"
            ' Deleting any old file here means the creation step below always runs for CMB, so
            ' HaveMdb ends up "N" for this kind; Kill runs before error trapping is relaxed, so a
            ' locked file raises an error out of the routine.
            If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        Else
            ' Only consulted when PkKind is not CMB; MORE files are likewise always rebuilt from
            ' scratch.
            If PkKind2 = "MORE" Then
                DbsName = MorePkDir & PKNO & ".MDB"
                If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
            Else
                ' The default folder does not delete the existing file, so its data and schema are
                ' kept and upgraded further down.
                DbsName = OPKDIR & PKNO & ".MDB" '   FROM S2
            End If
        End If
        ' Dir returns an empty name when the file is absent, which is the only case where a new
        ' database is created.
        If Trim(Dir(DbsName)) = "" Then
            'CODECHG, ADODB
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create both creates the empty .MDB and leaves an open connection on the
            ' catalog.
            Cat.Create(strConn)
            ' That connection is closed and the catalog dropped so the file is not held open when
            ' it is reopened through CatConn below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            ' N means the file was just created in this call; Y means an existing file from the
            ' default folder is being reused.
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If

        'CODECHG, ADODB
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' Cat works through this explicitly opened connection so that CatConn.Close in either
        ' branch below releases the file.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, failures do not stop the routine. The only check made is Err.Number after
        ' the table append, so a failed column or index step passes silently.
        On Error Resume Next

        ' The full current layout is built in memory first; appending it to the catalog is what
        ' tells a new file apart from one that already has TABLE1.
        tbl = New ADOX.Table                           '   TO TBL
        With tbl
            ' Attaching the catalog before appending columns ties the table to the Jet provider of
            ' the open database.
            .ParentCatalog = Cat
            .Name = TblName           '   "TABLE1"
            ' For ADOX the third argument is the defined size; Jet ignores it for adDouble
            ' columns, and for adVarWChar it is the maximum length in characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)  '       Referenced or item number
            .Columns.Append("S1", ADOX.DataTypeEnum.adVarWChar, 3)       '  s1
            .Columns.Append("PK1", ADOX.DataTypeEnum.adDouble, 5)     '  pk1 
            .Columns.Append("PK1S", ADOX.DataTypeEnum.adDouble, 5)    '  pk1s

            .Columns.Append("PKTL", ADOX.DataTypeEnum.adVarWChar, 2)       '   Pallet type
            .Columns.Append("S2", ADOX.DataTypeEnum.adVarWChar, 1)       '  s2
            .Columns.Append("PK2", ADOX.DataTypeEnum.adDouble, 5)     '  pk2
            .Columns.Append("PK2S", ADOX.DataTypeEnum.adDouble, 5)    '  pk2s

            .Columns.Append("CTN", ADOX.DataTypeEnum.adVarWChar, 5)      '  ctn   
            .Columns.Append("CTN1", ADOX.DataTypeEnum.adDouble, 5)    '  ctn1 
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)     '   cw width 22
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)  '   cw width 22
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22) '   cw width 22
            .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22) '   cw width 22

            .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)  '   cw width 22
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)   '   PI#  cw width 22

            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)   '   cw width11
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)  '   cw width11 
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)  '   cw width11
            .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15) '   cw width11
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)     '   cw width11
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)   '   cw width10

            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)   '   cw width10

            .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)   '   cw width10

            .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)    '   cw width10
            .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)   '   cw width10

            .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)        '   cw width30
            .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)        '   cw width30
            .Columns.Append("A1", ADOX.DataTypeEnum.adVarWChar, 1)           '   cw width3

            ' Numeric columns from here to TGW hold quantities and weights as Doubles; their size
            ' arguments have no effect on storage.
            .Columns.Append("SQ", ADOX.DataTypeEnum.adDouble, 7)          '    SP sum
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)         '   cw width6
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)       '   cw width6  
            .Columns.Append("Q", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TGW", ADOX.DataTypeEnum.adDouble, 7)

            ' FANM is also among the columns added to older files below; a column listed here but
            ' left out of that block would never reach existing databases.
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)     '   NEW  v3.3.31
            .Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)     '   NEW  v3.9.70
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TMEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)         '       Shipment mark (y/n)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)

            .Columns.Append("RCN", ADOX.DataTypeEnum.adDouble, 5)             '      relation to pkfile
            .Columns.Append("NRCN", ADOX.DataTypeEnum.adDouble, 5)             '          relation to pkfile
            .Columns.Append("NMK", ADOX.DataTypeEnum.adVarWChar, 1)          '       N/M mark (y/n)
            .Columns.Append("MWMK", ADOX.DataTypeEnum.adVarWChar, 1)     '       M/W mark (y/n)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14)  '       PI
            .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)  '       HS
            .Columns.Append("INVAMT", ADOX.DataTypeEnum.adDouble, 10)         '           invoice amount

            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)            '    A. quantity up. grid1
            .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)         '          B. cbm .
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)         '         C. invoice
            .Columns.Append("CTNIDX", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CTNSORT", ADOX.DataTypeEnum.adDouble, 5)

            .Columns.Append("PKTYPE", ADOX.DataTypeEnum.adVarWChar, 1)         '   cw width3  '  0=1- others =2
            .Columns.Append("OTR1", ADOX.DataTypeEnum.adVarWChar, 1)         '   cw width3 'V3.7.3 
            .Columns.Append("OTR2", ADOX.DataTypeEnum.adVarWChar, 1)         '   cw width3 'V3.7.3 
            .Columns.Append("OTR3", ADOX.DataTypeEnum.adVarWChar, 1)         '   cw width3 'V3.7.3 
            .Columns.Append("OTR4", ADOX.DataTypeEnum.adVarWChar, 1)         '   cw width3 'V3.7.3 
            .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)         '   cw width3 'V3.7.3 

            ' SASONBR, UPBRANCH, SDES1/SDES2, BARCODENBR and NCMNBR are likewise added to existing
            ' tables by the upgrade block further down.
            .Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)         '   cw width3 'V3.7.3
            .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 10)       '   cw width3 'V3.7.3.1


            .Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)          '   cw width10    'V4.3.0
            .Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)          '   cw width10    'V4.3.0

            .Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22)  '   BARCODE NUMBER UPLOAD ( EXEC 1X1 ONLY )
            .Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22)

            ' Every column is made nullable, so rows may be inserted without a value for each
            ' field; this runs after all appends so that it covers every column defined above.
            For C = 0 To tbl.Columns.Count - 1
                .Columns(C).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next C

            ' Build index
            indx0 = New ADOX.Index
            ' None of the three indexes sets Unique or PrimaryKey, so under ADOX defaults
            ' duplicate keys are allowed and the table has no primary key.
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PIODNB"
                .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx1)

            ' Composite index on FCTY then PIODNB; the column order sets the sort order, so
            ' lookups by factory narrowed by PIODNB can use it.
            indx2 = New ADOX.Index
            With indx2
                .Name = "FCTYPINO"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx2)

        End With

        ' On a new file this creates TABLE1 with all columns and indexes. If TABLE1 already
        ' exists, the append fails and, with errors suppressed, execution continues to the check
        ' below.
        Cat.Tables.Append(tbl)           '     TO TBL

        ' Any other error, or no error at all, goes to the Else branch, which only closes the
        ' connection; only this code triggers the upgrade of an existing table.
        If Err.Number = -2147217857 Then 'table already exists.
            tbl = Nothing
            ' DELE removes the table named by the PKNO value, not TABLE1; the upgrade steps below
            ' still run against TABLE1.
            If PKG = "DELE" Then
                Cat.Tables.Delete(PKNO)
            End If

            ' Each probe resets a marker, scans every column name for an exact match and sets the
            ' marker to HAVE when found; a missing column is then appended to the live table.
            CC1 = ""
            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "FANM" Then
                    CC1 = "HAVE"
                End If
            Next
            'v3.9.70
            If CC1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)     '   NEW  v3.9.70
                ' Columns added to an existing table get zero-length strings allowed (-1 is True),
                ' so empty text can be stored in them without turning it into Null.
                Cat.Tables("TABLE1").Columns("FANM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            CC1 = ""

            CC1 = ""
            'v4.0.9	

            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "SASONBR" Then
                    CC1 = "HAVE"
                End If
            Next
            ' With SASONBR in place, a second run finds it and skips the append, so these probes
            ' can repeat safely on the same file.
            If CC1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)         '   cw width3 'V3.7.3
                Cat.Tables("TABLE1").Columns("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            CC1 = ""
            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "SDES1" Then
                    CC1 = "HAVE"
                End If
            Next
            ' Only SDES1 is tested; SDES2 is added together with it, so a file that has SDES1 but
            ' lacks SDES2 keeps lacking it.
            If CC1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)          '   cw width10    'V4.3.0
                Cat.Tables("TABLE1").Columns("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)          '   cw width10    'V4.3.0
                Cat.Tables("TABLE1").Columns("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            CC1 = ""

            CC1 = ""
            'v4.0.9	

            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "UPBRANCH" Then
                    CC1 = "HAVE"
                End If
            Next
            ' Same probe pattern for UPBRANCH, a Double column; if setting the text property on it
            ' fails, the suppressed error does not stop the routine.
            If CC1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 10)          '   cw width10    'V3.7.3.1
                Cat.Tables("TABLE1").Columns("UPBRANCH").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            CC1 = ""

            '===================================================
            DD1 = ""

            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "BARCODENBR" Then
                    DD1 = "HAVE"
                End If
            Next
            ' This probe and the next use DD1 as their marker instead of CC1; the behaviour is the
            ' same.
            If DD1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22)          '   cw width10    'V4.3.2
                Cat.Tables("TABLE1").Columns("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            DD1 = ""

            DD1 = ""

            For C = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(C).Name = "NCMNBR" Then
                    DD1 = "HAVE"
                End If
            Next
            ' NCMNBR is the last column probed; any new column added to the layout above needs a
            ' matching probe here to reach older files.
            If DD1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            DD1 = ""
            '===============================================
            BB = Cat.Tables("TABLE1").Indexes.Count

            ' The index count decides how much is rebuilt: 0 appends all three; 1 or 2 first drops
            ' the names assumed to be present and then appends all three; 3 or more is left as it
            ' is. For example, a table with 2 indexes loses ITMREC and PIODNB and ends with 3.
            If BB = 0 Then       '   TO TBL
                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)
                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)
            ElseIf BB = 1 Then
                ' The lone existing index is assumed to be named ITMREC; if it is named otherwise,
                ' the delete fails silently and the later append of that same name also fails.
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)
                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)

            ElseIf BB = 2 Then
                ' Both earlier single-column indexes are dropped and recreated so that the set
                ' matches the new-table definition, including the composite FCTYPINO.
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables("TABLE1").Indexes.Delete("PIODNB")
                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)
                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)

            End If
            ' Closing CatConn releases the .MDB so that other code can open it; the catalog is
            ' dropped afterwards because it no longer has a live connection.
            CatConn.Close()
            'CODECHG, ADODB
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The unused in-memory table is released whether it was appended or not, and the
            ' connection is closed just as in the upgrade branch.
            tbl = Nothing
            CatConn.Close()
            'CODECHG, ADODB
            CatConn = Nothing
            Cat = Nothing
            ' TFRUSE leaves at this point; since nothing follows the branch, every path ends with
            ' the connection closed.
            If PKG = "TFRUSE" Then
                Exit Sub
            End If
        End If


    End Sub

End Module
