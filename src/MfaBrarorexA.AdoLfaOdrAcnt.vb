' Prepares a password-protected Jet .MDB file holding an order-account table named TABLE1, for an
' export described by the shared ExpTableStru record. It first chooses the file path from
' CaseType, ChOrTw and the record's TODES and TODBS fields, deleting any earlier "TEM" file, then
' creates the database file if it is missing. Next it builds the full column and index layout and
' appends it to the file. When that append fails with the error code it checks for, the existing
' TABLE1 is brought up to date by adding the newer currency and tax columns. Callers set TODES,
' TODBS, PINO or PINO2, the directory variables and PSWD first, and can read DbsName and TblName
' afterward.
Imports System.IO
Imports ADODB
Partial Module MfaBrarorexA

    ''' <summary>
    ''' Leaves ExpTableStru.DbsName, TblName and indx0 to indx6 set for later use, and closes its
    ''' own connection on both exits.
    ''' </summary>
    Public Sub AdoLfaOdrAcnt()

        ' Under SELRELIA the site decides the directory: LfaTwAcntDir for "TW", LfaChAcntDir
        ' otherwise. The NOMRP directory is only reachable outside SELRELIA.
        If CaseType = "SELRELIA" Then
            ' Only an exact "TW" selects the TW directory; any other ChOrTw value, empty included,
            ' falls to LfaChAcntDir.
            If ChOrTw = "TW" Then
                ' "TEM" exports always go to OTemAcntDir whatever the site, and the same
                ' delete-then-name block is repeated in all three branches.
                If ExpTableStru.TODES = "TEM" Then
                    ExpTableStru.DbsName = OTemAcntDir & ExpTableStru.PINO & ".MDB"
                    ' Deleting the old file here means the Dir test further down finds nothing, so
                    ' a TEM export always gets a newly created, empty database instead of adding
                    ' to an old one.
                    If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then
                        Kill(ExpTableStru.DbsName)
                    End If
                    ExpTableStru.TblName = "TABLE1"
                Else
                    ' ACNT names the file by PINO2, every other non-TEM TODES by PINO; e.g. PINO2
                    ' "A01" under TW gives LfaTwAcntDir & "A01.MDB".
                    If ExpTableStru.TODES = "ACNT" Then
                        ExpTableStru.DbsName = LfaTwAcntDir & ExpTableStru.PINO2 & ".MDB"
                        ExpTableStru.TblName = "TABLE1"
                    Else
                        ExpTableStru.DbsName = LfaTwAcntDir & ExpTableStru.PINO & ".MDB"
                        ExpTableStru.TblName = "TABLE1"
                    End If
                End If
            Else
                If ExpTableStru.TODES = "TEM" Then
                    ExpTableStru.DbsName = OTemAcntDir & ExpTableStru.PINO & ".MDB"
                    If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then
                        Kill(ExpTableStru.DbsName)
                    End If
                    ExpTableStru.TblName = "TABLE1"
                Else
                    If ExpTableStru.TODES = "ACNT" Then
                        ExpTableStru.DbsName = LfaChAcntDir & ExpTableStru.PINO2 & ".MDB"
                        ExpTableStru.TblName = "TABLE1"
                    Else
                        ExpTableStru.DbsName = LfaChAcntDir & ExpTableStru.PINO & ".MDB"
                        ExpTableStru.TblName = "TABLE1"
                    End If
                End If
            End If
        Else
            If ExpTableStru.TODES = "TEM" Then
                ExpTableStru.DbsName = OTemAcntDir & ExpTableStru.PINO & ".MDB"
                If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then
                    Kill(ExpTableStru.DbsName)
                End If
                ExpTableStru.TblName = "TABLE1"
            Else
                If ExpTableStru.TODES = "ACNT" Then
                    ' Example: CaseType "X", TODES "ACNT", TODBS "NOMRP", PINO2 "A01" gives
                    ' NoMrpAcntDir & "A01.MDB"; any other TODBS gives LfaChAcntDir & "A01.MDB".
                    If ExpTableStru.TODBS = "NOMRP" Then
                        ExpTableStru.DbsName = NoMrpAcntDir & ExpTableStru.PINO2 & ".MDB"
                    Else
                        ExpTableStru.DbsName = LfaChAcntDir & ExpTableStru.PINO2 & ".MDB"
                    End If
                    ExpTableStru.TblName = "TABLE1"
                Else
                    If ExpTableStru.TODBS = "NOMRP" Then
                        ExpTableStru.DbsName = NoMrpAcntDir & ExpTableStru.PINO & ".MDB"
                    Else
                        ExpTableStru.DbsName = LfaChAcntDir & ExpTableStru.PINO & ".MDB"
                    End If
                    ExpTableStru.TblName = "TABLE1"
                End If
            End If
        End If

        ' Dir returns an empty name when the file is absent, so a catalog is created only for a
        ' new path; existing non-TEM files are reused with their data.
        If Trim(Dir(ExpTableStru.DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ExpTableStru.DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";" 'For database 
            Cat = New ADOX.Catalog
            ' Create writes the .MDB to disk with PSWD as its database password; its connection is
            ' closed and the catalog released at once, so the file can be reopened below through
            ' CatConn.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ExpTableStru.DbsName + ";" 'For database 
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must match the file's own, whether just created or reused, or Open fails;
        ' this runs before On Error Resume Next, so such a failure is not skipped.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + ExpTableStru.DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn

        ' From here on every error is passed over silently; only Err.Number after the table append
        ' is inspected, so a failing column or index call shows up only as a different table
        ' layout.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The third argument is the ADOX defined size, which for the adVarWChar columns is
            ' their maximum character count, e.g. 75 for each RMK remark.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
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
            ' SCSTDLR through CNTY are the same five columns the upgrade branch adds to older
            ' tables; a column added only here would be missing from files whose TABLE1 already
            ' exists.
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            ' Runs after the last Append so it reaches every column; a column appended after this
            ' loop would not be marked nullable.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each of indx0 to indx6 is replaced by a fresh Index on every call; none sets Unique
            ' or PrimaryKey, so duplicate values are allowed in all of them.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)

            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)

            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)

            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "ODRDTE"
                .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)

            ExpTableStru.indx5 = New ADOX.Index
            With ExpTableStru.indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx5)

            ExpTableStru.indx6 = New ADOX.Index
            With ExpTableStru.indx6
                ' CODEPINO is the only composite index, ordering rows by CODE and then PINUMBER.
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx6)
        End With

        ' The table and its indexes are written to the file in this one call, so nothing above
        ' changes the file until here.
        Cat.Tables.Append(tbl)

        ' This error code is the case treated as a reused file that already holds TABLE1: instead
        ' of the new definition, the existing table is inspected and extended.
        If Err.Number = -2147217857 Then
            ' All further work targets Cat.Tables("TABLE1"), which matches TblName because every
            ' path above sets it to "TABLE1".
            tbl = Nothing
            ' AA1 serves as a flag: "HAVE" once the column is found, empty otherwise.
            AA1 = ""
            For I As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "SCSTDLR" Then
                    AA1 = "HAVE"
                End If
            Next

            ' Finding SCSTDLR is taken to mean DLRRATE exists too, so the pair is added together
            ' or not at all; a table holding only one of them would not get the other.
            If AA1 = "" Then
                Cat.Tables("TABLE1").Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                ' -1 is the COM True value for the Jet "Allow Zero Length" property on each added
                ' column.
                Cat.Tables("TABLE1").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("DLRRATE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            AA1 = ""
            AA1 = ""
            For I As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next

            ' Likewise TAXPCNT stands for the whole TAXPCNT, CDLR and CNTY group, which is added
            ' as a unit.
            If AA1 = "" Then
                Cat.Tables("TABLE1").Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables("TABLE1").Columns("CDLR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("TABLE1").Columns("CNTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            ' Both branches close CatConn and release Cat, so the file is no longer held open when
            ' the method returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached after a successful append or any other error code; this path makes no
            ' upgrade to TABLE1.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub

End Module
