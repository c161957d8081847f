' Prepares a password-protected Jet database for the packing list numbered PKNO and makes sure it
' holds a TABLE1 with the current column set and four indexes. The folder is chosen from CC and
' CC1. An older file is deleted first in three of the four cases, and a missing file is created
' through an ADOX catalog. A complete TABLE1 is then built and appended. If that append ends with
' the one error number the code tests, the existing TABLE1 is patched in place instead, by adding
' any columns it lacks and rebuilding its indexes; otherwise FirstOPenFileA is called after the
' catalog connection is closed. Results are carried in shared module state such as DbsNameA,
' HaveMdb, Cat, CatConn, tbl, indx0 to indx3 and FF1.
Partial Module ExpTableStru
    ''' <summary>
    ''' Takes no arguments and reads CC, CC1, PKNO, PKG, PSWD and the folder variables. It leaves
    ''' HaveMdb as "N" when it had to create the .MDB file and "Y" when the file was already there.
    ''' </summary>
    Public Sub AdoPkFile()
        Dim I As Double
        ' TblName only names the new table object, while the upgrade steps below refer to "TABLE1"
        ' literally. Changing this value alone would make those checks look at a different table
        ' than the one created.
        TblName = "TABLE1"

        ' Folder choice, traced: CC = "CMB" with CC1 = "MORE" gives MorePkCmbDir & PKNO & ".MDB";
        ' CMB without MORE gives ExpCmbPkDir; non-CMB with MORE gives MorePkDir; anything else
        ' gives OPKDIR. Only the last case keeps a file that already exists.
        If CC = "CMB" Then
            If CC1 = "MORE" Then
                DbsNameA = MorePkCmbDir & PKNO & ".MDB"
            Else
                DbsNameA = ExpCmbPkDir & PKNO & ".MDB"
            End If
            ' Both CMB paths delete any existing file, so a new database is always created below
            ' and HaveMdb ends up "N". Kill runs before error trapping is switched off, so a file
            ' that cannot be deleted raises an error out of this routine.
            If Trim(Dir(DbsNameA)) <> "" Then Kill(DbsNameA)
        Else
            If CC1 = "MORE" Then
                DbsNameA = MorePkDir & PKNO & ".MDB"
                ' Same deletion for the non-CMB MORE folder. The ordinary OPKDIR file is left
                ' alone, so its data and any existing TABLE1 survive.
                If Trim(Dir(DbsNameA)) <> "" Then Kill(DbsNameA)
            Else
                DbsNameA = OPKDIR & PKNO & ".MDB"
            End If
        End If
        ' Dir returns an empty string when the file is missing, so this branch creates the
        ' database. The password in PSWD is set at creation and has to be supplied again whenever
        ' the file is opened.
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                       DbsNameA & ";Jet OLEDB:Database Password=" & _
                       PSWD & ";"
            ' A separate Catalog object is used only to create the file; it is set to Nothing
            ' afterwards and a new one is bound to the password connection below.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Cat.Create leaves the catalog with an open connection to the new file; closing it
            ' here releases the file before it is reopened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works through its own ADODB connection, so CatConn can be closed explicitly
        ' at the end of both branches below.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on every error is suppressed and execution continues with the next statement.
        ' The Err.Number test after the table append therefore sees the last error raised since
        ' this point, not only one raised by Cat.Tables.Append.
        On Error Resume Next
        tbl = New ADOX.Table

        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' In ADO, type 5 is adDouble and type 202 is adVarWChar. For the text columns the
            ' third argument is the defined length in characters; for example, NBR holds up to 22.
            .Columns.Append("ITMREC", 5, 5)
            .Columns.Append("S1", 202, 3)
            .Columns.Append("PK1", 5, 5)
            .Columns.Append("PK1S", 5, 5)
            .Columns.Append("PKTL", 202, 2)
            .Columns.Append("S2", 202, 1)
            .Columns.Append("PK2", 5, 5)
            .Columns.Append("PK2S", 5, 5)
            .Columns.Append("CTN", 202, 5)
            .Columns.Append("CTN1", 5, 5)
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("FCTYNBR", 202, 22)
            .Columns.Append("CODENBR", 202, 22)
            .Columns.Append("CBCNBR", 202, 22)
            .Columns.Append("PINBR", 202, 22)
            .Columns.Append("BRAND", 202, 15)
            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("CODEMDL", 202, 15)
            .Columns.Append("YEA", 202, 15)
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
            .Columns.Append("OTL1", 202, 90)
            .Columns.Append("OTL2", 202, 90)
            .Columns.Append("A1", 202, 1)
            .Columns.Append("SQ", 5, 7)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("CUNIT", 202, 5)
            .Columns.Append("Q", 5, 7)
            .Columns.Append("NW", 5, 7)
            .Columns.Append("TNW", 5, 8)
            .Columns.Append("GW", 5, 7)
            .Columns.Append("TGW", 5, 8)
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("FANM", 202, 8)
            .Columns.Append("MEA", 5, 7)
            .Columns.Append("TMEA", 5, 8)
            .Columns.Append("SHMK", 202, 1)
            .Columns.Append("CSREC", 5, 5)
            .Columns.Append("RCN", 5, 5)
            .Columns.Append("NRCN", 5, 5)
            .Columns.Append("NMK", 202, 1) 'N分別掃瞄標籤單獨打印
            .Columns.Append("MWMK", 202, 1) '***UR NO.: ? 2014/06/04
            .Columns.Append("PIODNB", 202, 14) '請購單號10 採購單號10
            .Columns.Append("HSCODE", 202, 12) '海關商品代碼
            .Columns.Append("INVAMT", 5, 10) '發票金額
            .Columns.Append("QUP", 5, 10)          '訂購單產品數量
            .Columns.Append("UPCBC", 5, 10)        '產品單價
            .Columns.Append("UPINV", 5, 10)        '發票單價
            '於7/15這次開發外掛出貨單時新增
            .Columns.Append("CTNIDX", 5, 5)
            .Columns.Append("CTNSORT", 5, 5)
            .Columns.Append("PKTYPE", 202, 1)
            .Columns.Append("OTR1", 202, 1)
            .Columns.Append("OTR2", 202, 1)
            .Columns.Append("OTR3", 202, 1)
            .Columns.Append("OTR4", 202, 1)
            .Columns.Append("OTR5", 202, 2)
            .Columns.Append("SASONBR", 202, 22) '採購貨樣單
            '於8/6這次開發PKV1.06時新增
            .Columns.Append("UPBRANCH", 5, 10)
            .Columns.Append("SDES1", 202, 30)
            .Columns.Append("SDES2", 202, 30)
            .Columns.Append("BARCODENBR", 202, 22)
            .Columns.Append("NCMNBR", 202, 22) 'BCM NO.
            .Columns.Append("CSTDLR", 202, 3) 'BCM原幣別
            .Columns.Append("CFTCBM", 202, 1) 'BCM原幣*匯率/材積單位
            .Columns.Append("CRUSD", 5, 7) 'BCM匯率USD
            .Columns.Append("THISPKNO", 202, 16)
            .Columns.Append("CSREC2", 202, 15)
            .Columns.Append("CONTAINER", 202, 15)
            ' Each column appended above is made nullable, so rows can be inserted with only some
            ' fields filled. The loop runs from 0 to Count - 1, reaching every column once.
            For I = 0 To tbl.Columns.Count - 1
                tbl.Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable    'Ture=可為空白, False=不可為空白
            Next
        End With

        ' The four indexes built here are ITMREC, PIODNB, FCTYPINO on FCTY plus PIODNB, and
        ' CONTAINER. The same set is rebuilt for an existing table below, so a change in one place
        ' needs the same change in the others.
        indx0 = New ADOX.Index
        With indx0
            .Name = "ITMREC"
            .Columns.Append("ITMREC")
        End With
        tbl.Indexes.Append(indx0)

        indx1 = New ADOX.Index
        With indx1
            .Name = "PIODNB"
            .Columns.Append("PIODNB")
        End With
        tbl.Indexes.Append(indx1)
        '-----------20100929 INDX2-----------
        indx2 = New ADOX.Index
        With indx2
            .Name = "FCTYPINO"
            .Columns.Append("FCTY")
            .Columns.Append("PIODNB")
        End With
        tbl.Indexes.Append(indx2)
        'add Container 
        indx3 = New ADOX.Index
        With indx3
            .Name = "CONTAINER"
            .Columns.Append("CONTAINER")
        End With
        tbl.Indexes.Append(indx3)

        ' This append writes the table into the file. With error trapping off, a failure does not
        ' stop the routine; control moves straight on to the error check.
        Cat.Tables.Append(tbl)
        ' On this error number the routine takes the upgrade branch. The unused new table object
        ' is dropped and the existing file is brought up to date rather than recreated.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' When PKG = "DELE", the catalog table named by PKNO is removed, not TABLE1. The rest
            ' of the upgrade still runs afterwards.
            If PKG = "DELE" Then
                Cat.Tables.Delete(PKNO)
            End If
            ' Each block below resets FF1 and scans every column name of TABLE1 for one marker
            ' column, setting FF1 to "HAVE" on a match. The column is appended only when it was
            ' not found, so running this again on an upgraded file adds nothing.
            FF1 = "" 'ADD FANM 2003/11/24
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "FANM" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("FANM", 202, 8)
                ' Setting the Jet property "allow zero length" to -1 (True) lets the added text
                ' column store empty strings as well as Null.
                Cat.Tables("TABLE1").Columns.Item("FANM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""  'Add 采购货样单
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "SASONBR" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SASONBR", 202, 22)
                Cat.Tables("TABLE1").Columns.Item("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "SDES1" Then FF1 = "HAVE"
            Next
            ' Only SDES1 is looked for, and SDES2 is added together with it. A table that already
            ' has SDES1 therefore gets neither column appended here.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SDES1", 202, 30)
                Cat.Tables("TABLE1").Columns.Item("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", 202, 30)
                Cat.Tables("TABLE1").Columns.Item("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = "" '***UR NO.: ? 2014/08/16
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "UPBRANCH" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("UPBRANCH", 5, 10)
                Cat.Tables("TABLE1").Columns.Item("UPBRANCH").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            FF1 = "" '-----add BarcodeNBR 
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "BARCODENBR" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("BARCODENBR", 202, 22)
                Cat.Tables("TABLE1").Columns.Item("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = "" '-----add NCMNBR  ncm_no. 0929
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "NCMNBR" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("NCMNBR", 202, 22)
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""


            FF1 = "" '-----add BCM新增匯率項 20130715
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "CSTDLR" Then FF1 = "HAVE"
            Next
            ' CSTDLR is the marker for a group of three. When it is absent, CFTCBM and CRUSD are
            ' appended along with it; when it is present, none of the three is touched.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSTDLR", 202, 3)
                Cat.Tables("TABLE1").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("TABLE1").Columns.Append("CFTCBM", 202, 1)
                Cat.Tables("TABLE1").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("TABLE1").Columns.Append("CRUSD", 5, 7)
                Cat.Tables("TABLE1").Columns("CRUSD").Properties("Jet OLEDB:allow zero length").Value = -1

            End If
            FF1 = ""

            FF1 = "" '----- base_No. add
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "THISPKNO" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("THISPKNO", 202, 16)
                Cat.Tables("TABLE1").Columns.Item("THISPKNO").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "CSREC2" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSREC2", 202, 15)
                Cat.Tables("TABLE1").Columns.Item("CSREC2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(I).Name = "CONTAINER" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CONTAINER", 202, 15)
                Cat.Tables("TABLE1").Columns.Item("CONTAINER").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            ' FF1 now holds the number of indexes on TABLE1, and that count selects how they are
            ' rebuilt. A count of 3 or more matches no branch and leaves the indexes as they are.
            FF1 = Cat.Tables("TABLE1").Indexes.Count
            ' With no indexes at all, all four are created from scratch, taking the count from 0
            ' to 4.
            If FF1 = 0 Then
                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)
                '-----------20100929 INDX2-----------
                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY")
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)
                'add Container 
                indx3 = New ADOX.Index
                With indx3
                    .Name = "CONTAINER"
                    .Columns.Append("CONTAINER")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx3)
            ElseIf FF1 = 1 Then
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)
                '-----------20100929 INDX2-----------
                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY")
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)
                'add Container 
                indx3 = New ADOX.Index
                With indx3
                    .Name = "CONTAINER"
                    .Columns.Append("CONTAINER")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx3)
            ElseIf FF1 = 2 Then
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables("TABLE1").Indexes.Delete("PIODNB")

                indx0 = New ADOX.Index
                With indx0
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "PIODNB"
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx1)
                '-----------20100929 INDX2-----------
                indx2 = New ADOX.Index
                With indx2
                    .Name = "FCTYPINO"
                    .Columns.Append("FCTY")
                    .Columns.Append("PIODNB")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx2)
                'add Container 
                indx3 = New ADOX.Index
                With indx3
                    .Name = "CONTAINER"
                    .Columns.Append("CONTAINER")
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx3)
            End If

            ' The catalog connection is closed so the file is no longer held by it. FirstOPenFileA
            ' is not called in this branch.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch is reached when the table append raised no error or a different error
            ' number. The catalog connection is closed and released before FirstOPenFileA is
            ' called.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFileA()
            If PKG = "TFRUSE" Then Exit Sub
        End If
    End Sub

End Module
