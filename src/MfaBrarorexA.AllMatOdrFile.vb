' Opens or builds the Jet database that holds one material order table, TABLE1, choosing its file
' from the package flag, case type, destination and site. A missing file is first created empty
' under the shared password. A full table definition with seven indexes is then appended. If the
' table already exists, that append fails and the code instead adds any missing column groups,
' adds the two composite indexes when they are absent, and rebuilds every index on request. The
' catalog, connections, recordset and marker flags all live in ProSinMdl01 and ExpTableStru, so
' callers see their state change.
Partial Module MfaBrarorexA
    ''' <summary>
    ''' Before calling, the caller must set ExpTableStru.PKG, TODES, PKNO, PINO and MTN,
    ''' MfaBom.MAODR, ChOrTwMdb, ProSinMdl01.CaseType, the folder fields and PSWD. The result is
    ''' left in ExpTableStru.DbsName and TblName. ProSinMdl01.Cat and CatConn are Nothing again on
    ''' every path that reaches the end.
    ''' </summary>
    Public Sub AllMatOdrFile()
        ' The PK side names its file by PKNO whether or not the case is SELRELIA, and both inner
        ' branches pick the same CH or TW account folder. Only ChOrTwMdb changes the folder.
        If ExpTableStru.PKG = "PK" Then
            ' This SELRELIA test makes no difference on the PK side: both arms below build
            ' identical names, for example LfaChAcntOdrDir & PKNO & ".MDB" for CH.
            If ProSinMdl01.CaseType <> "SELRELIA" Then
                If ChOrTwMdb = "CH" Then
                    ' PK files are named by PKNO. NOMRP files are named by PINO. MRP, CHQTY and
                    ' all SELRELIA files are named by MfaBom.MAODR. The name gets ".MDB" appended
                    ' to the chosen folder.
                    ExpTableStru.DbsName = ProSinMdl01.LfaChAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                    ' The PK files, and the SELRELIA files for CH and TW, are deleted before use.
                    ' They are always rebuilt from an empty database and any rows they held are
                    ' lost. The non-PK, non-SELRELIA files are never deleted here, so they keep
                    ' their rows and go through the upgrade path.
                    If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                Else
                    ' When ChOrTwMdb is neither CH nor TW, no branch assigns DbsName, so it keeps
                    ' whatever value it held before the call and that file is opened below.
                    If ChOrTwMdb = "TW" Then
                        ExpTableStru.DbsName = ProSinMdl01.LfaTwAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                        If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                    Else
                    End If
                End If
            Else
                ' This SELRELIA PK branch repeats the CH and TW account folders of the
                ' non-SELRELIA PK branch above, so the same PKNO always maps to the same file on
                ' this side.
                If ChOrTwMdb = "CH" Then
                    ExpTableStru.DbsName = ProSinMdl01.LfaChAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                    If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                Else
                    If ChOrTwMdb = "TW" Then
                        ExpTableStru.DbsName = ProSinMdl01.LfaTwAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                        If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                    Else
                    End If
                End If
            End If
        Else
            ' Non-PK requests are routed by TODES when the case is not SELRELIA, and by site when
            ' it is.
            If ProSinMdl01.CaseType <> "SELRELIA" Then
                ' Only these three TODES values assign a name. Any other value leaves DbsName as
                ' it was before the call, and that file is then created or upgraded.
                If ExpTableStru.TODES = "NOMRP" Or ExpTableStru.TODES = "MRP" Or ExpTableStru.TODES = "CHQTY" Then
                    If ExpTableStru.TODES = "NOMRP" Then
                        ' Example: with PINO "P100", the file is MatStkOdrDir & "P100.MDB".
                        ExpTableStru.DbsName = ProSinMdl01.MatStkOdrDir & ExpTableStru.PINO & ".MDB"
                        ' TblName is also set unconditionally after the branches, so this
                        ' assignment and the two below do not change the outcome.
                        ExpTableStru.TblName = "TABLE1"
                    Else
                        If ExpTableStru.TODES = "MRP" Then
                            ' MRP and CHQTY use the same MAODR key but different folders (MrpDir
                            ' and MrpDir2), so one order can have a separate file in each.
                            ExpTableStru.DbsName = ProSinMdl01.MrpDir & MfaBom.MAODR & ".MDB"
                            ExpTableStru.TblName = "TABLE1"
                        Else
                            If ExpTableStru.TODES = "CHQTY" Then
                                ExpTableStru.DbsName = ProSinMdl01.MrpDir2 & MfaBom.MAODR & ".MDB"
                                ExpTableStru.TblName = "TABLE1"
                            End If
                        End If
                    End If
                End If
            Else
                ' The SELRELIA non-PK files are keyed by MAODR rather than PKNO, and the CH and TW
                ' ones use the order folders, not the account folders used on the PK side.
                If ChOrTwMdb = "CH" Then
                    ExpTableStru.DbsName = ProSinMdl01.LfaChOdrDir & MfaBom.MAODR & ".MDB"
                    If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                Else
                    If ChOrTwMdb = "TW" Then
                        ExpTableStru.DbsName = ProSinMdl01.LfaTwOdrDir & MfaBom.MAODR & ".MDB"
                        If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                    Else
                        ' With SELRELIA and a site other than CH or TW, the file goes to
                        ' MrpTempDir and is not deleted, so an existing one is reused and
                        ' upgraded.
                        ExpTableStru.DbsName = ProSinMdl01.MrpTempDir & MfaBom.MAODR & ".MDB"
                    End If
                End If
            End If
        End If
        ' Every later statement addresses the table by the literal "TABLE1" rather than through
        ' TblName, so the two must keep the same value.
        ExpTableStru.TblName = "TABLE1"
        ' Dir$ returns an empty string when no file matches. Only a missing file is created here,
        ' and an existing file goes straight to the open below.
        If Trim$(Dir$(ExpTableStru.DbsName)) = "" Then
            ' The password is put into the creation string so the new database is protected with
            ' PSWD. Every later open in this procedure passes the same PSWD, and it must match.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & _
                       ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"

            ProSinMdl01.Cat = New ADOX.Catalog
            ' Catalog.Create writes an empty database and leaves the catalog holding an open
            ' connection to it.
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' The connection left open by Create is closed and the catalog released, so the open
            ' below starts from a fresh connection to the same file.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & _
            ";"
        ' The catalog is bound to its own ADODB connection held in CatConn, so the code can close
        ' that connection explicitly at each exit and before the recordset pass further down.
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & _
            ExpTableStru.DbsName & _
            ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        ' From here to the end of the procedure, any failing statement is skipped silently. The
        ' table-exists test below relies on this, and so do the repeated column and index appends
        ' on older files.
        On Error Resume Next
        ' The table is only described in memory here. Nothing is written to the file until
        ' Cat.Tables.Append, further down, adds the columns and indexes together.
        ProSinMdl01.tbl = New ADOX.Table
        With ProSinMdl01.tbl
            ' ParentCatalog is set before the columns are added so the table is tied to this
            ' provider's catalog while it is built.
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            ' ITMREC is a double, not text, and it is the first key of both the ITMREC index and
            ' the SFCTY composite index.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            ' For adVarWChar columns the size is the maximum character count; for example, NBR
            ' takes at most 22 characters.
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CODE1TO3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adDouble, 10)
            ' The one-character text columns from here on hold single-letter marks, and each takes
            ' at most one character.
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)
            ' LINDTE is the first of several adDate columns. The others are LODTE, RTNDTE, DT01 to
            ' DT05, SCHDEL and DELDTE.
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The DT, RTNQ, BADQ and BQ columns form five numbered sets, 01 to 05. BQ01 is not in
            ' this run; it is appended near the end of the list.
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RTNQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ05", ADOX.DataTypeEnum.adDouble, 10)
            ' The PRDQ01 to PRDQ05 set is checked as one group on older files through PRDQ05
            ' alone.
            .Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10)
            ' A new table gets TEMPCANPRDQ and TEMPUSEDQ here. On an older file, the pair is added
            ' together when TEMPCANPRDQ is missing.
            .Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKPACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKBEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DACQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSTKQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DACQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSTKQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DACQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSTKQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DACQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSTKQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DACQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSTKQ05", ADOX.DataTypeEnum.adDouble, 10)
            ' These two MRPCLOSE columns come as a pair on older files, keyed by MRPCLOSEPACQ.
            .Columns.Append("MRPCLOSEPACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("MRPCLOSEBEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LNBRACQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("LNBRSTEP", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("LOWNBR2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BEODRQ1ST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("USEDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MOREQ1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MOREQ2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MOREQ3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MOREQ4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MOREQ5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PREVBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DONEMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)
            ' MATNBR and LOWNBR come last in the definition but are keys of the MATNBR, GMKNOLOW1
            ' and MATNOLOW1 indexes defined below.
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)
            ' The B4/AF columns come in three pairs. On older files all six are added along with
            ' DONEMRK.
            .Columns.Append("STKSTKQB4", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKSTKQAF", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKODRQB4", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKODRQAF", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKACQB4", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKACQAF", ADOX.DataTypeEnum.adDouble, 11)

            Dim i As Integer
            ' Every column of a freshly built table is made nullable, so a row can be inserted
            ' with any subset of its fields filled. This loop does not run for an existing table.
            For i = 0 To .Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' ADOX indexes default to neither unique nor primary, so each index here allows
            ' duplicate key values. The type and size arguments passed for index columns are not
            ' used to redefine the table columns.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx0)

            ' MATNBR is also the index the recordset pass further down selects with Rs30.Index.
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "MATNBR"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx1)

            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx2)

            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "DESCODE"
                .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx3)

            ' SFCTY is a composite index ordered by SFCTY, then by ITMREC within each SFCTY value.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "SFCTY"
                .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx4)

            ' The presence of GMKNOLOW1 on an existing file is what decides, further down, whether
            ' the null-fill pass and the composite index build run.
            ExpTableStru.indx5 = New ADOX.Index
            With ExpTableStru.indx5
                .Name = "GMKNOLOW1"
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx5)

            ' MATNOLOW1 orders by MATNBR, then LOWNBR. It and GMKNOLOW1 are the only two indexes
            ' added to an older file that lacks GMKNOLOW1.
            ExpTableStru.indx6 = New ADOX.Index
            With ExpTableStru.indx6
                .Name = "MATNOLOW1"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx6)


        End With

        ' This single Append writes the table with all its columns and seven indexes. Because of
        ' On Error Resume Next, a failure here falls through to the Err.Number test instead of
        ' stopping the procedure.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        'if the Table is already created, will show an Error,
        'if the Table is just created, then ignore the following Sentences
        If Err.Number = -2147217857 Then  'the Table is already exist, have created before, then will add NEW Columns
            ' The in-memory definition is dropped. From here on the existing table is reached
            ' through Cat.Tables("TABLE1"), so its real columns are what get inspected.
            ProSinMdl01.tbl = Nothing
            ' These module-wide flags are cleared first so a "HAVE" left by an earlier call cannot
            ' make this file skip a missing column group.
            ProSinMdl01.AA1 = ""
            ProSinMdl01.BB1 = ""
            ProSinMdl01.CC1 = ""
            ProSinMdl01.DD1 = ""
            ProSinMdl01.EE1 = ""
            ProSinMdl01.FF1 = ""
            ProSinMdl01.GG1 = ""
            Dim w As Integer
            ' One pass over the existing columns records six marker columns at once. Each marker
            ' stands for a whole group that is appended when the marker is absent.
            For w = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "TEMPCANPRDQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "DT05" Then
                    ProSinMdl01.BB1 = "HAVE"
                End If
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "PRDQ05" Then
                    ProSinMdl01.CC1 = "HAVE"
                End If
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "BADQ02" Then
                    ProSinMdl01.DD1 = "HAVE"
                End If
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "SCSTDLR" Then
                    ProSinMdl01.EE1 = "HAVE"
                End If
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(w).Name = "PINBR" Then
                    ProSinMdl01.FF1 = "HAVE"
                End If
            Next
            ' If TEMPCANPRDQ is missing, both TEMPCANPRDQ and TEMPUSEDQ are added. Each new column
            ' then gets the Jet zero-length property.
            If ProSinMdl01.AA1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("TEMPCANPRDQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("TEMPUSEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""
            ' If DT05 is absent, all fifteen DT, RTNQ and BADQ columns for 01 to 05 are appended.
            ' For example, if a file already has DT01 to DT04, those appends fail and are skipped,
            ' so only the missing columns are added.
            If ProSinMdl01.BB1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DT01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DT02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DT03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DT04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DT05").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.BB1 = ""
            ' PRDQ05 is the marker for the five PRDQ columns. A file that has PRDQ01 to PRDQ04 but
            ' not PRDQ05 gets only the missing one, because the other appends fail silently.
            If ProSinMdl01.CC1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.CC1 = ""
            ' BADQ02 has its own marker, so a file that has DT05 but lacks BADQ02 still gets that
            ' column.
            If ProSinMdl01.DD1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.DD1 = ""
            ' EE1 is only ever "" or "HAVE" here, so testing for "" has the same effect as the <>
            ' "HAVE" tests above. A missing SCSTDLR adds both SCSTDLR and DLRRATE.
            If ProSinMdl01.EE1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DLRRATE").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.EE1 = ""
            ' PINBR is the marker for four columns: PINBR, AIROCEAN, SCHDEL and DELDTE.
            If ProSinMdl01.FF1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PINBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("SCHDEL").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DELDTE").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.FF1 = ""

            ' From here on, each later group gets its own scan that reuses AA1. AA1 must be
            ' cleared before every scan, or one group's "HAVE" would suppress the next group.
            ProSinMdl01.AA1 = ""
            Dim i As Integer
            ' IMPCNTY marks the pair IMPCNTY and STDPKQ.
            For i = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "IMPCNTY" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("IMPCNTY").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STDPKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""
            Dim c As Integer
            ' CHKPACQ marks eight columns: CHKPACQ, CHKBEODRQ, CHKODRQ and CHKPRDQ01 to CHKPRDQ05.
            For c = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(c).Name = "CHKPACQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPACQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKBEODRQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKBEODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKODRQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("CHKPRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""
            ProSinMdl01.AA1 = ""
            ProSinMdl01.AA1 = ""
            ProSinMdl01.AA1 = ""

            Dim d As Integer
            ' DACQ01 marks the ten DACQ and DSTKQ columns for periods 01 to 05.
            For d = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(d).Name = "DACQ01" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DACQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DACQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DSTKQ01", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DSTKQ01").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DACQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DACQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DSTKQ02", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DSTKQ02").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DACQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DACQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DSTKQ03", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DSTKQ03").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DACQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DACQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DSTKQ04", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DSTKQ04").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DACQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DACQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DSTKQ05", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DSTKQ05").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""
            Dim ee As Integer
            ' MRPCLOSEPACQ marks the MRPCLOSEPACQ and MRPCLOSEBEODRQ pair.
            For ee = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(ee).Name = "MRPCLOSEPACQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MRPCLOSEPACQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MRPCLOSEPACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MRPCLOSEBEODRQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MRPCLOSEBEODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ProSinMdl01.AA1 = ""
            Dim f As Integer
            ' LOWNBR marks LOWNBR and MSTEP1. LOWNBR must exist before the GMKNOLOW1 and MATNOLOW1
            ' indexes can be built on it further down, and this step comes before that build.
            For f = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(f).Name = "LOWNBR" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LOWNBR").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MSTEP1", ADOX.DataTypeEnum.adVarWChar, 1)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MSTEP1").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ProSinMdl01.AA1 = ""
            Dim ff As Integer
            ' LNBRACQ marks the LNBRACQ and LNBRSTEP pair.
            For ff = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(ff).Name = "LNBRACQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LNBRACQ", ADOX.DataTypeEnum.adDouble, 6)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LNBRACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LNBRSTEP", ADOX.DataTypeEnum.adDouble, 2)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LNBRSTEP").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            Dim g As Integer
            ' LOWNBR2 is added on its own when missing.
            For g = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(g).Name = "LOWNBR2" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LOWNBR2", ADOX.DataTypeEnum.adVarWChar, 22)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LOWNBR2").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ProSinMdl01.AA1 = ""
            Dim gg As Integer
            ' BEODRQ1ST is added on its own when missing.
            For gg = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(gg).Name = "BEODRQ1ST" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BEODRQ1ST", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("BEODRQ1ST").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            Dim hh As Integer
            ' USEDQ marks six columns: USEDQ and MOREQ1 to MOREQ5.
            For hh = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(hh).Name = "USEDQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("USEDQ", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("USEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MOREQ1", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MOREQ1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MOREQ2", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MOREQ2").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MOREQ3", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MOREQ3").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MOREQ4", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MOREQ4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("MOREQ5", ADOX.DataTypeEnum.adDouble, 10)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("MOREQ5").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            Dim cc As Integer
            ' RPTMRK marks four columns: RPTMRK, PREVBODQ, LESSODRQ and LESSACQ.
            For cc = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(cc).Name = "RPTMRK" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RPTMRK").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PREVBODQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("PREVBODQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LESSODRQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LESSODRQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("LESSACQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("LESSACQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            Dim dd As Integer
            ' SCRAP is added on its own when missing.
            For dd = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(dd).Name = "SCRAP" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("SCRAP", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("SCRAP").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ProSinMdl01.AA1 = ""
            Dim ii As Integer
            ' RTNSTKQ is added on its own when missing.
            For ii = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(ii).Name = "RTNSTKQ" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ProSinMdl01.AA1 = ""
            Dim jj As Integer
            ' DONEMRK marks seven columns: DONEMRK and the six STK before/after columns.
            For jj = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(jj).Name = "DONEMRK" Then
                    ProSinMdl01.AA1 = "HAVE"
                End If
            Next
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DONEMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("DONEMRK").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKSTKQB4", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKSTKQB4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKSTKQAF", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKSTKQAF").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKODRQB4", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKODRQB4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKODRQAF", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKODRQAF").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKACQB4", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKACQB4").Properties("Jet OLEDB:Allow Zero Length").Value = True
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STKACQAF", ADOX.DataTypeEnum.adDouble, 11)
                ProSinMdl01.Cat.Tables("TABLE1").Columns("STKACQAF").Properties("Jet OLEDB:Allow Zero Length").Value = True
            End If
            ProSinMdl01.AA1 = ""

            ' FF1 is reused here as an index flag with the value "HAVEINDEX", so it is cleared
            ' before the index scan.
            ProSinMdl01.FF1 = ""

            Dim ctlt As Integer
            ' Only GMKNOLOW1 is looked for. Its absence stands for both composite indexes being
            ' missing.
            For ctlt = 0 To ProSinMdl01.Cat.Tables("TABLE1").Indexes.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Indexes(ctlt).Name = "GMKNOLOW1" Then
                    ProSinMdl01.FF1 = "HAVEINDEX"
                End If
            Next
            ' When GMKNOLOW1 is absent, the catalog is closed, the file is reopened as a recordset
            ' to fill in nulls, and then the catalog is reopened to add the two composite indexes.
            If ProSinMdl01.FF1 <> "HAVEINDEX" Then
                ' The catalog connection is closed and both objects released before Conn30 opens
                ' the same file.
                ProSinMdl01.CatConn.Close()
                ProSinMdl01.CatConn = Nothing
                ProSinMdl01.Cat = Nothing
                ' This block chooses the same path as the top of the procedure. For the PK case
                ' and the SELRELIA CH/TW cases it deletes the file again before Conn30 opens it.
                ' Keep the two path blocks in step when a folder or key changes.
                If ExpTableStru.PKG = "PK" Then
                    If ProSinMdl01.CaseType <> "SELRELIA" Then
                        If ChOrTwMdb = "CH" Then
                            ExpTableStru.DbsName = ProSinMdl01.LfaChAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                            If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                        Else
                            If ChOrTwMdb = "TW" Then
                                ExpTableStru.DbsName = ProSinMdl01.LfaTwAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                                If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                            Else
                            End If
                        End If
                    Else
                        If ChOrTwMdb = "CH" Then
                            ExpTableStru.DbsName = ProSinMdl01.LfaChAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                            If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                        Else
                            If ChOrTwMdb = "TW" Then
                                ExpTableStru.DbsName = ProSinMdl01.LfaTwAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                                If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                            Else
                            End If
                        End If
                    End If
                Else
                    ' On this non-PK, non-SELRELIA side nothing is deleted, so the existing rows
                    ' are kept for the null-fill pass below.
                    If ProSinMdl01.CaseType <> "SELRELIA" Then
                        If ExpTableStru.TODES = "NOMRP" Or ExpTableStru.TODES = "MRP" Or ExpTableStru.TODES = "CHQTY" Then
                            If ExpTableStru.TODES = "NOMRP" Then
                                ExpTableStru.DbsName = ProSinMdl01.MatStkOdrDir & ExpTableStru.PINO & ".MDB"
                                ExpTableStru.TblName = "TABLE1"
                            Else
                                If ExpTableStru.TODES = "MRP" Then
                                    ExpTableStru.DbsName = ProSinMdl01.MrpDir & MfaBom.MAODR & ".MDB"
                                    ExpTableStru.TblName = "TABLE1"
                                Else
                                    If ExpTableStru.TODES = "CHQTY" Then
                                        ExpTableStru.DbsName = ProSinMdl01.MrpDir2 & MfaBom.MAODR & ".MDB"
                                        ExpTableStru.TblName = "TABLE1"
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If ChOrTwMdb = "CH" Then
                            ExpTableStru.DbsName = ProSinMdl01.LfaChOdrDir & MfaBom.MAODR & ".MDB"
                            If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                        Else
                            If ChOrTwMdb = "TW" Then
                                ExpTableStru.DbsName = ProSinMdl01.LfaTwOdrDir & MfaBom.MAODR & ".MDB"
                                If Trim$(Dir$(ExpTableStru.DbsName)) <> "" Then Kill(ExpTableStru.DbsName)
                            Else
                                ExpTableStru.DbsName = ProSinMdl01.MrpTempDir & MfaBom.MAODR & ".MDB"
                            End If
                        End If
                    End If
                End If
                ' TblName is reset in case none of the path branches above assigned it.
                ExpTableStru.TblName = "TABLE1"

                ' With adCmdTableDirect, the source passed to Open is the table name itself, not
                ' an SQL statement.
                ProSinMdl01.SqlString30 = "TABLE1"
                ' Conn30 and Rs30 are created late-bound with CreateObject and kept in
                ' ProSinMdl01, so they share module state with any other code that uses them.
                ProSinMdl01.Conn30 = CreateObject("ADODB.Connection")
                ProSinMdl01.Rs30 = CreateObject("ADODB.Recordset")
                ProSinMdl01.Conn30.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.DbsName & _
                    ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ProSinMdl01.Rs30.ActiveConnection = ProSinMdl01.Conn30
                ' Setting Rs30.Index needs a server-side cursor and a table-direct open, so both
                ' are set before Open.
                ProSinMdl01.Rs30.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ProSinMdl01.Rs30.Index = "MATNBR"
                ' Cursor type 1 is adOpenKeyset and lock type 3 is adLockOptimistic, which makes
                ' the rows updatable in place.
                ProSinMdl01.Rs30.Open(ProSinMdl01.SqlString30, ProSinMdl01.Conn30, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' RsOp30 is set to "Y" while Rs30 is open and back to "N" once it is closed.
                ProSinMdl01.RsOp30 = "Y"
                ' On an empty table MoveFirst raises an error that is skipped. EOF is then true
                ' and the loop never runs.
                ProSinMdl01.Rs30.MoveFirst()
                Dim k As Integer
                ' Each row is visited in MATNBR order, and every field in it is checked for Null.
                Do While ProSinMdl01.Rs30.EOF <> True
                    For k = 0 To ProSinMdl01.Rs30.Fields.Count - 1
                        ' A Null text field becomes "" and any other Null becomes 0, dates
                        ' included. For example, a row with BRAND and MLEN both Null ends with
                        ' BRAND = "" and MLEN = 0.
                        If IsDBNull(ProSinMdl01.Rs30.Fields(k).Value) Then
                            If ProSinMdl01.Rs30.Fields(k).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs30.Fields(k).Value = ""
                            Else
                                ProSinMdl01.Rs30.Fields(k).Value = 0
                            End If
                            ' Update runs after each field that changes, so every replacement is
                            ' saved before the next field is checked.
                            ProSinMdl01.Rs30.Update()
                        End If
                    Next
                    ProSinMdl01.Rs30.MoveNext()
                Loop
                ' The recordset and its connection are closed before the catalog reopens the file
                ' to change its indexes.
                ProSinMdl01.Rs30.Close()
                ProSinMdl01.Conn30.Close()
                ProSinMdl01.RsOp30 = "N"

                ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & _
                    ";"
                ' A fresh catalog and CatConn are opened on the same path and password, so the
                ' index appends and the MTN rebuild below work through an open catalog.
                ProSinMdl01.Cat = New ADOX.Catalog
                ProSinMdl01.CatConn = New ADODB.Connection
                ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & _
                    ExpTableStru.DbsName & _
                    ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

                ' Only the two composite indexes are added here. The five single indexes are left
                ' as the file already has them.
                ExpTableStru.indx5 = New ADOX.Index
                With ExpTableStru.indx5
                    .Name = "GMKNOLOW1"
                    .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx5)

                ExpTableStru.indx6 = New ADOX.Index
                With ExpTableStru.indx6
                    .Name = "MATNOLOW1"
                    .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx6)
            End If

            ' When MTN is "Y", all seven indexes are deleted and recreated with the same
            ' definitions. Deleting an index that does not exist fails and is skipped.
            If ExpTableStru.MTN = "Y" Then
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("MATNBR")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("DESCODE")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("SFCTY")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("GMKNOLOW1")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("MATNOLOW1")

                ' The recreated indexes match the ones defined for a new table, so a rebuilt file
                ' and a new file end with the same index set.
                ExpTableStru.indx0 = New ADOX.Index
                With ExpTableStru.indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx0)

                ExpTableStru.indx1 = New ADOX.Index
                With ExpTableStru.indx1
                    .Name = "MATNBR"
                    .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx1)

                ExpTableStru.indx2 = New ADOX.Index
                With ExpTableStru.indx2
                    .Name = "OURNBR"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx2)

                ExpTableStru.indx3 = New ADOX.Index
                With ExpTableStru.indx3
                    .Name = "DESCODE"
                    .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx3)

                ExpTableStru.indx4 = New ADOX.Index
                With ExpTableStru.indx4
                    .Name = "SFCTY"
                    .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx4)

                ExpTableStru.indx5 = New ADOX.Index
                With ExpTableStru.indx5
                    .Name = "GMKNOLOW1"
                    .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx5)

                ExpTableStru.indx6 = New ADOX.Index
                With ExpTableStru.indx6
                    .Name = "MATNOLOW1"
                    .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("LOWNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx6)
            End If
            ' MTN is reset only on this existing-table path, so another rebuild happens only when
            ' a caller sets it to "Y" again. A new-table call leaves MTN unchanged.
            ExpTableStru.MTN = "N"
            ' This is the final close on the upgrade path. CatConn here is whichever catalog
            ' connection is open at this point, either the first one or the one reopened after the
            ' null-fill pass.
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ' The table was newly appended, so there is nothing to upgrade. The definition is
            ' dropped and the catalog connection closed.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        End If

    End Sub

End Module
