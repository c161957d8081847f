' Builds two password-protected Jet .MDB files per packing number, each holding one table named
' TABLE1 with a fixed column layout and several indexes. Both routines follow the same path
' through module-level state: they ensure a fixed folder exists, derive DbsName from PkMeaDir, a
' subfolder and PKNO, then create the file if it is missing. When the file already exists they
' delete and recreate it only if OLDNEW is "BGN". They then open the file with PSWD and append the
' table through ADOX. Cat, CatConn, tbl, the index variables, DbsName, TblName and strConn are
' shared fields that each routine overwrites and sets to Nothing before returning. AdoPkBthFctyMea
' then calls FirstOPenFile.
Partial Module ExpTableStru
    Sub AdoBthJoinPkfile()
        ' Dir with FileAttribute.Directory returns an empty string when the folder is absent, so
        ' MkDir runs only once; MkDir creates a single level, so the parent folders must already
        ' exist.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA\BTHPK", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\PKMEA\BTHPK")
        End If
        ' Worked value: if PkMeaDir is "C:\TOPEXP\SHIPPING\PKMEA\" and PKNO is "A123", DbsName
        ' becomes "C:\TOPEXP\SHIPPING\PKMEA\BTHPK\A123.MDB"; PkMeaDir needs its trailing backslash
        ' for the join to be correct.
        DbsName = PkMeaDir & "BTHPK\" & PKNO & ".MDB"
        TblName = "TABLE1"
        ' An empty Dir result means no such file, so a blank database is created with PSWD as its
        ' password; the same connection string is reused below to open it.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file; it is closed
            ' here so the file is reopened on the separate CatConn below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' An existing file is kept unless OLDNEW is "BGN", in which case Kill removes it and a
            ' blank one replaces it, discarding all earlier rows.
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                CType(Cat.ActiveConnection, ADODB.Connection).Close()
                Cat = Nothing
            End If
        End If
        ' From here on the file always exists; the catalog is bound to an explicitly opened
        ' connection so CatConn can be closed at the end.
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Every error after this point is swallowed and only recorded in Err; this matters when a
        ' kept file already contains TABLE1, because Tables.Append then fails instead of stopping
        ' the routine.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar the size is the maximum character length; values longer than that are
            ' rejected on write.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)  '流水號碼
            .Columns.Append("S1", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PK1", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PK1S", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTL", ADOX.DataTypeEnum.adVarWChar, 2)   'BC 有時改販賣次序 PKLST PKSRT1 PKTOTL 改為第一張
            .Columns.Append("S2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PK2", ADOX.DataTypeEnum.adDouble, 5)     'BC
            .Columns.Append("PK2S", ADOX.DataTypeEnum.adDouble, 5)    'BC
            .Columns.Append("CTN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CTN1", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)   '2012/06/20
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
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)     '英文品名
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)     '箱外文字
            .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)     '中文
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
            .Columns.Append("SQ", ADOX.DataTypeEnum.adDouble, 7)         'S
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)      'ST  \ 雙線時有
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("Q", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)    '無用
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TMEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("RCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NRCN", ADOX.DataTypeEnum.adDouble, 5)     '此張編號
            .Columns.Append("NMK", ADOX.DataTypeEnum.adVarWChar, 1)     'SHMK N.W GW 
            .Columns.Append("MWMK", ADOX.DataTypeEnum.adVarWChar, 1)     '客戶名
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14) '客戶 PO的單號
            .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12) '海關號碼(客戶) 要跟客戶確定號碼碼數
            .Columns.Append("INVAMT", ADOX.DataTypeEnum.adDouble, 10)  '總金額
            '成本計類
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)   '已付單價PRICE   q:2012/01/12
            .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10) 'USTTL  '已付帳單總金NO TAXS
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10) '進貨總金額 @發票
            'BC MF  
            .Columns.Append("CTNIDX", ADOX.DataTypeEnum.adDouble, 5)  '一張之中,箱號的index順序
            .Columns.Append("CTNSORT", ADOX.DataTypeEnum.adDouble, 5)  '列印時順序
            .Columns.Append("PKTYPE", ADOX.DataTypeEnum.adVarWChar, 1) '棧板MIX PACKING F ZSTKBM
            .Columns.Append("OTR1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22) 'BARCODENBR
            .Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22) 'NCMNBR
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)     '成本類用
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)     'CC CC+MC
            .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)       '匯率
            .Columns.Append("THISPKNO", ADOX.DataTypeEnum.adVarWChar, 16)    '這份 PKNO
            ' Column indexes run from 0 to Count - 1, so every appended column is marked nullable
            ' and rows may leave any field empty.
            For i As Double = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' No Unique or PrimaryKey flag is set on any index, so duplicate ITMREC or PIODNB
            ' values are accepted.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "PIODNB"
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx1)
            ' FCTYPINO and PINOFCTY cover the same three columns in opposite order, so searches or
            ' sorts led by either FCTY or PIODNB each have a matching index.
            indx2 = New ADOX.IndexClass
            With indx2
                .Name = "FCTYPINO"
                .Columns.Append("FCTY")
                .Columns.Append("PIODNB")
                .Columns.Append("RCN")
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.IndexClass
            With indx3
                .Name = "PINOFCTY"
                .Columns.Append("PIODNB")
                .Columns.Append("FCTY")
                .Columns.Append("RCN")
            End With
            tbl.Indexes.Append(indx3)
        End With
        ' The table and its indexes are written to the file only at this call; if it fails,
        ' nothing defined in the With block is kept.
        Cat.Tables.Append(tbl)
        ' On this one error number the routine releases its objects and leaves early; any other
        ' error falls through to the same cleanup, and Err is not cleared either way.
        If Err.Number = -2147217857 Then
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Exit Sub
        End If
        ' Setting the shared fields to Nothing after closing CatConn releases the file so other
        ' code can open it.
        tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
    End Sub
    Sub AdoPkBthFctyMea()  '2012/09/05
        ' Same folder check as AdoBthJoinPkfile, but for the BTHFAMEA subfolder.
        If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA\BTHFAMEA", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\SHIPPING\PKMEA\BTHFAMEA")
        End If
        ' For example, PKNO "A123" with the same PkMeaDir gives "...\PKMEA\BTHFAMEA\A123.MDB", so
        ' both files for one packing number share a base name.
        DbsName = PkMeaDir & "BTHFAMEA\" & PKNO & ".MDB"
        TblName = "TABLE1"
        ' Unlike the first routine, this branch does not close the connection Create opened before
        ' dropping the catalog reference.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        Else
            ' As in the first routine, "BGN" forces a rebuild of an existing file; any other
            ' OLDNEW value keeps its rows.
            If OLDNEW = "BGN" Then
                Kill(DbsName)
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
                Cat = New ADOX.CatalogClass
                Cat.Create(strConn)
                Cat = Nothing
            End If
        End If
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Errors from the table append are held in Err rather than raised; the check after
        ' Tables.Append reads them.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' FCTY and PIODNB use the same widths here as in the first routine's table, 8 and 14
            ' characters.
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PIODNB", ADOX.DataTypeEnum.adVarWChar, 14) '客戶 PO的單號
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2) '時有
            .Columns.Append("SUBPKG", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DEPT", ADOX.DataTypeEnum.adVarWChar, 2)
            ' For adDate columns the size argument does not limit the stored value.
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SUBMEA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SUBTGW", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SUBAMT", ADOX.DataTypeEnum.adDouble, 11)
            ' Each SUB column (MEA, TGW, AMT) has a matching RES column of the same type and size.
            .Columns.Append("RESMEA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RESTGW", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RESAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FROMPKG", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("TOPKG", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PKTL", ADOX.DataTypeEnum.adVarWChar, 2)   'BC 有時改販賣次序 PKLST PKSRT1 PKTOTL 改為第一張
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            ' Same 0-based loop as above: all nineteen columns become nullable.
            For i As Double = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' FCTYPINO and PINOFCTY hold the same two columns in opposite order; neither index is
            ' unique.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "FCTYPINO"
                .Columns.Append("FCTY")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "PINOFCTY"
                .Columns.Append("PIODNB")
                .Columns.Append("FCTY")
            End With
            tbl.Indexes.Append(indx1)
            ' Despite its single-column name, the DELDTE index orders by DELDTE then PIODNB, so
            ' rows with the same date fall in PIODNB order.
            indx2 = New ADOX.IndexClass
            With indx2
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
                .Columns.Append("PIODNB")
            End With
            tbl.Indexes.Append(indx2)
        End With
        ' If TABLE1 already exists in a kept file, this append fails and the error is only
        ' recorded in Err.
        Cat.Tables.Append(tbl)
        ' Leaving here on this error number also skips FirstOPenFile below.
        If Err.Number = -2147217857 Then
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Exit Sub
        End If
        tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        ' Runs only after the table step finishes without that early exit; On Error Resume Next is
        ' still active, so errors raised inside FirstOPenFile that it does not handle itself are
        ' swallowed here too.
        FirstOPenFile()     '2012/09/05
    End Sub
End Module
