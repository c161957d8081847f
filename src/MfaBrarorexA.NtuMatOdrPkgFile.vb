' Builds or upgrades a password-protected Jet .MDB file that holds one table, TABLE1, of material
' rows for an order number or a package number. The file path is chosen from ExpTableStru.PKG and
' ChOrTwMdb, and in the CH and TW cases any file already at that path is deleted. The database is
' created if it is missing and then opened through an ADOX catalog bound to an ADODB connection,
' both kept in ProSinMdl01. The routine then tries to append a freshly defined TABLE1 with its
' columns and indexes. When that append fails with one specific error code, it inspects the stored
' TABLE1 instead, appends any column groups it lacks and, if ExpTableStru.MTN is "Y", rebuilds its
' indexes. All inputs and objects pass through shared fields of ProSinMdl01, ExpTableStru and
' MfaBom, so PKG, PKNO or MfaBom.MAODR, ChOrTwMdb, PSWD and MTN are read as they stand at call
' time.
Imports stdole
Imports System.Data.OleDb
Imports office = Microsoft.Office.Core
Imports ADOX
Partial Module MfaBrarorexA
    ''' <summary>
    ''' Both outcome branches end by closing CatConn and setting Cat and CatConn to Nothing, so no
    ''' open catalog outlives the call.
    ''' </summary>
    Public Sub NtuMatOdrPkgFile()
        ' A PKG of "PK" names the file after the package number PKNO under the account order
        ' folders; any other value names it after MfaBom.MAODR under the order folders.
        If ExpTableStru.PKG = "PK" Then
            If ChOrTwMdb = "CH" Then
                ' Deleting an existing file here means the Dir test below finds nothing, so a
                ' fresh database is built and any earlier TABLE1 content on this path is
                ' discarded.
                ExpTableStru.DbsName = ProSinMdl01.LfaChAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                If (Trim(Dir(ExpTableStru.DbsName)) <> "") Then Kill(ExpTableStru.DbsName)
            ElseIf ChOrTwMdb = "TW" Then
                ' TW mirrors CH but uses the other folder. For any other ChOrTwMdb value in this
                ' PK branch, DbsName is not assigned and keeps the path it held before the call.
                ExpTableStru.DbsName = ProSinMdl01.LfaTwAcntOdrDir & ExpTableStru.PKNO & ".MDB"
                If (Trim(Dir(ExpTableStru.DbsName)) <> "") Then Kill(ExpTableStru.DbsName)
            Else

            End If

        Else
            If ChOrTwMdb = "CH" Then
                ' Order files follow the same deletion rule. For example, with MAODR "A001" and
                ' ChOrTwMdb "CH" the path is LfaChOdrDir & "A001.MDB", and any file there is
                ' removed first.
                ExpTableStru.DbsName = ProSinMdl01.LfaChOdrDir & MfaBom.MAODR & ".MDB"
                If (Trim(Dir(ExpTableStru.DbsName)) <> "") Then Kill(ExpTableStru.DbsName)
            ElseIf ChOrTwMdb = "TW" Then
                ExpTableStru.DbsName = ProSinMdl01.LfaTwOdrDir & MfaBom.MAODR & ".MDB"
                If (Trim(Dir(ExpTableStru.DbsName)) <> "") Then Kill(ExpTableStru.DbsName)
            Else
                ' This fallback keeps an existing file in MrpTempDir, so the Dir test can find it
                ' and the table append can meet a TABLE1 already stored. That is one way into the
                ' upgrade branch further down.
                ExpTableStru.DbsName = ProSinMdl01.MrpTempDir & MfaBom.MAODR & ".MDB"
            End If
        End If

        ' The upgrade branch addresses the table by the literal "TABLE1" rather than by TblName,
        ' so the two must stay equal.
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so a new database is created only when
        ' nothing exists at the path.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password from PSWD is set on the file at creation, so every later open of this
            ' file must pass the same Jet OLEDB:Database Password.
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog()

            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ' Catalog.Create leaves the catalog holding an open connection to the new file.
            ' Closing it and dropping the catalog releases the file before it is reopened below.
            CType(ProSinMdl01.Cat.ActiveConnection, ADODB.Connection).Close()
            ProSinMdl01.Cat = Nothing
        End If
        ' This string has no password and is not used for the open in this routine; it is only
        ' stored in the shared strConn field. The open below builds its own string that includes
        ' the password.
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        ProSinMdl01.Cat = New ADOX.Catalog()
        ProSinMdl01.CatConn = New ADODB.Connection()
        ' The password is passed in the connection string itself, and empty user id and password
        ' arguments are given.
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & "data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";", "", "", -1)
        ' Binding the open connection to the catalog makes the Tables and Indexes calls below act
        ' on this file.
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn
        '增加工單檔中存放本公司相關數目欄位.--------
        On Error Resume Next
        ' On Error Resume Next is now in force, so every failing call after this point is skipped
        ' and execution continues. That covers the table append, the column appends and the index
        ' deletes. Only the Err.Number test after Tables.Append reacts to an error.
        ProSinMdl01.tbl = New ADOX.Table()
        With ProSinMdl01.tbl
            ' The new table is tied to the open catalog before its columns are defined.
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            ' The text widths and double sizes given here are the same ones the upgrade branch
            ' uses when it adds any of these columns to an older table.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)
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
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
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
            ' Each numbered block 01 to 05 holds a BQ, DT, RTNQ and BADQ column. The upgrade
            ' branch adds the DT, RTNQ and BADQ columns of these blocks but never a BQ column.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 10)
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
            .Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("MAODREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
            ' Marks each column appended above as nullable, so rows can be stored without values
            ' in the many quantity and date fields. It runs before any index is defined.
            For i As Integer = 0 To ProSinMdl01.tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' A newly created table gets the indexes ITMREC, MATNBR, MATMRPNBR, MATPROODR and a
            ' three-column SFCTY. This set differs from the one the MTN rebuild creates for an
            ' existing table.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "MATNBR"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx1)


            ' Columns appended to an index set its key order, here MATNBR first and then MRPNBR.
            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "MATMRPNBR"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx2)

            ExpTableStru.indx3 = New ADOX.Index
            With ExpTableStru.indx3
                .Name = "MATPROODR"
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx3)

            ' Although it is named SFCTY, this index is keyed on SFCTY, PROODR and MAODREC, in
            ' that order.
            ExpTableStru.indx4 = New ADOX.Index
            With ExpTableStru.indx4
                .Name = "SFCTY"
                .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MAODREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ProSinMdl01.tbl.Indexes.Append(ExpTableStru.indx4)

        End With
        ' In a new database this append creates TABLE1 and no error is raised. If it fails,
        ' Err.Number is set but execution does not stop, because of On Error Resume Next.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Only this error code leads into the upgrade path, which then works on TABLE1 as already
        ' stored in the file. No error, or any other error, goes to the Else branch, and the
        ' stored schema is left unchanged.
        If Err.Number = -2147217857 Then
            ' The unused table definition is dropped; the rest of this branch works on the stored
            ' TABLE1 through Cat.Tables.
            ProSinMdl01.tbl = Nothing
            ' These shared flags hold either "" or "HAVE". Clearing them first stops an earlier
            ' call from suppressing a column group. GG1 is cleared but not read in this routine.
            ProSinMdl01.AA1 = "" : ProSinMdl01.BB1 = "" : ProSinMdl01.CC1 = "" : ProSinMdl01.DD1 = "" : ProSinMdl01.EE1 = "" : ProSinMdl01.FF1 = "" : ProSinMdl01.GG1 = ""
            ' A single pass records which marker columns exist. Each marker stands for a whole
            ' group: a table that has DT05 is taken to have every column from DT01 to BADQ05.
            For i As Integer = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "TEMPCANPRDQ" Then ProSinMdl01.AA1 = "HAVE"
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "DT05" Then ProSinMdl01.BB1 = "HAVE"
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "PRDQ05" Then ProSinMdl01.CC1 = "HAVE"
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "BADQ02" Then ProSinMdl01.DD1 = "HAVE"
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "SCSTDLR" Then ProSinMdl01.EE1 = "HAVE"
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "PINBR" Then ProSinMdl01.FF1 = "HAVE"
            Next i
            ' Worked case: an older TABLE1 with TEMPCANPRDQ and DT05 but no PRDQ05 leaves AA1 and
            ' BB1 at "HAVE" and CC1 empty, so only PRDQ01 to PRDQ05 are appended.
            If ProSinMdl01.AA1 <> "HAVE" Then
                ' Each column is appended to the stored table, and its Jet property Allow Zero
                ' Length is then set to -1, the COM value of True. Every added column below
                ' follows the same pattern.
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("TEMPCANPRDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("TEMPUSEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' Each flag is cleared right after its test, so the shared field does not carry "HAVE"
            ' into a later call.
            ProSinMdl01.AA1 = ""
            If ProSinMdl01.BB1 <> "HAVE" Then
                ' Adds the DT, RTNQ and BADQ columns for blocks 01 to 05, fifteen columns in all.
                ' BQ01 to BQ05 are not part of this group.
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DT01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ01", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ01", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DT02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ02", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DT03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ03", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ03", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DT04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ04", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ04", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DT05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("RTNQ05", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("RTNQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ05", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ProSinMdl01.BB1 = ""
            ' PRDQ05 marks the five columns PRDQ01 to PRDQ05, which are added together.
            If ProSinMdl01.CC1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ProSinMdl01.CC1 = ""
            ' DD1 comes from the scan made before the groups above were appended. When the DT05
            ' group has just added BADQ02, this append meets an existing name, fails, and On Error
            ' Resume Next carries on.
            If ProSinMdl01.DD1 <> "HAVE" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("BADQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ProSinMdl01.DD1 = ""
            ' EE1 and FF1 are tested against "" rather than against "HAVE". Since the flags only
            ' ever hold one of those two values, the effect is the same. SCSTDLR marks the pair
            ' SCSTDLR and DLRRATE.
            If ProSinMdl01.EE1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3) : ProSinMdl01.Cat.Tables("TABLE1").Columns("SCSTDLR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DLRRATE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ProSinMdl01.EE1 = ""
            ' PINBR marks a group of four columns: PINBR, AIROCEAN, SCHDEL and DELDTE.
            If ProSinMdl01.FF1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22) : ProSinMdl01.Cat.Tables("TABLE1").Columns("PINBR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1) : ProSinMdl01.Cat.Tables("TABLE1").Columns("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("SCHDEL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10) : ProSinMdl01.Cat.Tables("TABLE1").Columns("DELDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ProSinMdl01.FF1 = ""
            ' AA1 is cleared again and reused for a second scan, which runs after all the appends
            ' above and only looks for IMPCNTY.
            ProSinMdl01.AA1 = ""
            For i As Integer = 0 To ProSinMdl01.Cat.Tables("TABLE1").Columns.Count - 1
                If ProSinMdl01.Cat.Tables("TABLE1").Columns(i).Name = "IMPCNTY" Then ProSinMdl01.AA1 = "HAVE"
            Next
            ' IMPCNTY marks the pair IMPCNTY and STDPKQ, which are added together when IMPCNTY is
            ' absent.
            If ProSinMdl01.AA1 = "" Then
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("IMPCNTY", ADOX.DataTypeEnum.adVarWChar, 20) : ProSinMdl01.Cat.Tables("TABLE1").Columns("IMPCNTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ProSinMdl01.Cat.Tables("TABLE1").Columns.Append("STDPKQ", ADOX.DataTypeEnum.adDouble, 6) : ProSinMdl01.Cat.Tables("TABLE1").Columns("STDPKQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' An MTN of "Y" asks for the indexes of the stored table to be rebuilt. Deleting an
            ' index name that is absent, such as OURNBR on a table built by this routine, fails
            ' silently under On Error Resume Next.
            If ExpTableStru.MTN = "Y" Then
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("MATNBR")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("DESCODE")
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Delete("SFCTY")

                ' The rebuilt set is ITMREC, MATNBR, OURNBR, DESCODE and a two-column SFCTY on
                ' SFCTY and ITMREC. MATMRPNBR and MATPROODR are neither deleted nor recreated
                ' here.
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

                ' SFCTY is deleted above and recreated under the same name with a different key,
                ' SFCTY then ITMREC.
                ExpTableStru.indx4 = New ADOX.Index
                With ExpTableStru.indx4
                    .Name = "SFCTY"
                    .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                ProSinMdl01.Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx4)
            End If
            ' MTN is reset to "N" only in this branch. A rebuild request is therefore used up by
            ' the first call that reaches an existing table, and it stays set after calls that
            ' create the table.
            ExpTableStru.MTN = "N"
            ' Closing the connection and releasing the catalog ends the schema work on the file.
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ' This branch follows a successful create or any error other than the tested code.
            ' Only the table object, the connection and the catalog are released.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        End If

    End Sub

End Module
