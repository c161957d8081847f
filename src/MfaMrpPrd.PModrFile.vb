' Prepares a password-protected Jet database file and its TABLE1 table under the PMODR file name,
' creating the file when it is missing and then either building the table from scratch or
' upgrading an existing one in place. The one routine picks the path from module-level settings,
' opens an ADODB connection, binds an ADOX catalog to it and tries to append a full table
' definition with its indexes. When that append fails with one particular error code, it instead
' inspects the existing TABLE1, drops a block of older columns and adds any missing column groups
' and the compound index. Every step after the connection opens runs under On Error Resume Next,
' so failures do not stop the routine. The catalog, connection, table and index objects, the flags
' AA and AA1, and the path and password values are all module-level state shared with the rest of
' the module.
Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic

Partial Module MfaMrpPrd

    ''' <summary>
    ''' Takes no arguments and returns nothing: it reads ExpTableStru.TODES, PrdDir, PrdDir2, PMODR
    ''' and PSWD, and its result is the database file on disk, with ExpTableStru.DbsName and TblName
    ''' left set to the file and table it worked on.
    ''' </summary>
    Public Sub PModrFile()
        ' The CHQTY target keeps its file under PrdDir2 and every other TODES value uses PrdDir;
        ' for example PrdDir2 "C:\P2\" with PMODR "A01" gives C:\P2\A01.MDB, so the directory
        ' values must already end with a separator because the name is joined on directly.
        If ExpTableStru.TODES = "CHQTY" Then
            ExpTableStru.DbsName = PrdDir2 & PMODR & ".MDB"
        Else
            ExpTableStru.DbsName = PrdDir & PMODR & ".MDB"
        End If
        ' Both the creation path and the upgrade path work on this table, but the upgrade branch
        ' writes "TABLE1" literally, so the two must change together.
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when the file does not exist, so an empty Jet database is
        ' created only then; an existing file is never recreated and keeps its data, and the
        ' password from PSWD is fixed at creation.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file; closing it releases
            ' the file before a separate connection is opened for the schema work.
            CType(Cat.ActiveConnection, Connection).Close()
            ' Releasing Cat here lets the following lines start a fresh Catalog bound to the
            ' password-opened connection.
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' The catalog works through this explicitly opened connection, so the same PSWD password
        ' is needed whether the file was just created or already existed.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end of the routine every runtime error is swallowed and execution goes
        ' on with the next statement; the branch after the table append reads Err.Number instead
        ' of catching an exception, and any failed column delete or append in the upgrade branch
        ' passes silently.
        On Error Resume Next
        ' The definition is built in memory on a new Table object and is only written to the file
        ' when it is appended to the catalog.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Each Append gives name, ADOX data type and defined size; for the adVarWChar text
            ' columns the size is the maximum number of characters, so NBR holds up to 22 and
            ' GRADE only one.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5) '一.移用料件主檔
            .Columns.Append("EQREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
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
            '----------------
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
            '----------------
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NEEDPRDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FROMAVSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5) 'NORMAL:1 ACTUAL:1.2
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3) 'TWD,USA,JPY
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
            '原先是：PLINDE,改成PSTA
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1) 'INDER:I,OUTDER:O,DELETE:D,CLOSE:C
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            '5.1.1 加入合約書號及入庫日--------
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)   ''INSMRP
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)    ''AVCDT
            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1) ''AVH
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1) ''AVH
            '------------------------------
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)  '規格值 SIZE :10*15*10公分
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)  '同級容器數
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)  '上層容器數
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)  '同級棧板數
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)  '上層棧板數
            '6.0.0 新增加TEMQTY(每散裝容器數)及SHPRS----------------------------
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adDouble, 7)  '每散裝容器數 20110915
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)  '棧板層數
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adDouble, 2)  '每棧板層箱數

            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1) ''STKMK'MEMO型態庫存資料 
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1) 'PACKAGE IS IN PRODUCER
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1) '是否在庫存檔資料
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1) '是否轉至ONLY DATA 
            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)   '20121112 加長
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            ' PRDQ01 to PRDQ05 and the three TEMP columns below are also added as one group by the
            ' upgrade branch when PRDQ05 is missing, so a change to this group here must be
            ' mirrored there for existing files.
            .Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10) '這是此項目有幾個月可產量：第一個月
            .Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10) '這是此項目有幾個月可產量：第二個月
            .Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10) '這是此項目有幾個月可產量：第三個月
            .Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10) '這是此項目有幾個月可產量：第四個月
            .Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10) '這是此項目有幾個月可產量：第五個月
            '  當現有庫存已確定無法再支應時，尚須多少可產量
            .Columns.Append("TEMPNEEDQ", ADOX.DataTypeEnum.adDouble, 10)
            '  當現有庫存已確定無法再支應時，尚須多少可產量(可生產庫存數量，扣掉己使用的部份)
            .Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
            '  當現有庫存已確定無法再支應時，尚須多少可產量(可生產的數量，當有多個容器時)
            .Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
            ' PIITMREC is stored as a double and is also the last column of the PROPIITM index;
            ' the upgrade branch adds it on its own when absent.
            .Columns.Append("PIITMREC", ADOX.DataTypeEnum.adDouble, 10)
            ' ODRDTE through ETATYPE form the group the upgrade branch adds when DELDTE is
            ' missing.
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10) '20070903 add order date
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10) '20070903 add deliver date
            .Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10) '20070903 add check date
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10) '20070903 add NEW SCH DATE
            .Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1) '20070903 add type of ship:1-pre giveupdate=ship date
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1) '20070903 add type of ship:air or ocean
            .Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1) '最後的生產日期是不是推算的：A 新產能(假設的), B 新庫存控管法
            ' CHKPRDQ01 to CHKPRDQ05 are added together by the upgrade branch when CHKPRDQ05 is
            ' missing, and QTYOLD is checked separately by its own name.
            .Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adDouble, 10) '庫存可生產計算或對策執行後的第一個月
            .Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adDouble, 10) '庫存可生產計算或對策執行後的第二個月
            .Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adDouble, 10) '庫存可生產計算或對策執行後的第三個月
            .Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adDouble, 10) '庫存可生產計算或對策執行後的第四個月
            .Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adDouble, 10) '庫存可生產計算或對策執行後的第五個月
            .Columns.Append("QTYOLD", ADOX.DataTypeEnum.adDouble, 10) '1030923 add its maybe is count with MOD

            ' Runs after every column has been appended and marks each one nullable so rows can be
            ' inserted without filling every field; a column appended after this loop would not
            ' receive this attribute.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' Single-column indexes follow on ITMREC, PRONBR, NBR, OURNBR and GRADE; none sets
            ' Unique or PrimaryKey, so duplicate values are allowed in each.
            indx0 = New Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ' Each index is appended to the table's Indexes before the table itself is added to
            ' the catalog, so all six are created together with the table.
            tbl.Indexes.Append(indx0)
            indx1 = New Index
            With indx1
                .Name = "PRONBR"
                .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
            ' PROPIITM is a compound index over PRONBR, PINO and PIITMREC in that order; the
            ' upgrade branch rebuilds it with the same three columns when an existing table lacks
            ' it.
            indx2 = New Index
            With indx2
                .Name = "NBR"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New Index
            With indx3
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New Index
            With indx4
                .Name = "GRADE"
                .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New Index
            With indx5
                .Name = "PROPIITM"
                .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PIITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)
        End With

        ' Writing the definition creates TABLE1 with its columns and indexes in one step; if the
        ' append fails, Err.Number keeps the error code and the test that follows chooses the
        ' branch.
        Cat.Tables.Append(tbl) '表結構媒體表

        ' Only this specific error code leads to the in-place upgrade of the existing TABLE1; no
        ' error, or any other code, goes to the Else branch, which just closes the connection
        ' without touching the table.
        If Err.Number = -2147217857 Then
            ' The unused in-memory definition is dropped; from here on the table is read and
            ' changed through Cat.Tables("TABLE1").
            tbl = Nothing
            AA = ""
            ' AA becomes "HAVE" only if a column named exactly STKQ is found; the scan always runs
            ' over every column and does not stop at the first match.
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "STKQ" Then
                    AA = "HAVE"
                End If
            Next
            ' STKQ alone decides whether the whole block of 33 columns is dropped; the others are
            ' deleted without being checked, and a missing one just raises an error that is
            ' suppressed.
            If AA = "HAVE" Then
                Cat.Tables("TABLE1").Columns.Delete("STKQ")
                Cat.Tables("TABLE1").Columns.Delete("AVSTKQ")
                Cat.Tables("TABLE1").Columns.Delete("INSQ")
                Cat.Tables("TABLE1").Columns.Delete("ODRQ")
                Cat.Tables("TABLE1").Columns.Delete("PODQ")
                Cat.Tables("TABLE1").Columns.Delete("ACQ")
                Cat.Tables("TABLE1").Columns.Delete("DELEQ")
                Cat.Tables("TABLE1").Columns.Delete("STKRES")
                Cat.Tables("TABLE1").Columns.Delete("PLNQ")
                Cat.Tables("TABLE1").Columns.Delete("MORQ")
                Cat.Tables("TABLE1").Columns.Delete("RESQ")
                Cat.Tables("TABLE1").Columns.Delete("MINPQ")
                Cat.Tables("TABLE1").Columns.Delete("CHKQ")
                Cat.Tables("TABLE1").Columns.Delete("PKCKQ")
                Cat.Tables("TABLE1").Columns.Delete("DIFQ")
                Cat.Tables("TABLE1").Columns.Delete("PLDIF")
                Cat.Tables("TABLE1").Columns.Delete("BONLQ")
                Cat.Tables("TABLE1").Columns.Delete("BLRSQ")
                Cat.Tables("TABLE1").Columns.Delete("ONLQ")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ1")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ2")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ3")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ4")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ5")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ6")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ7")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ8")
                Cat.Tables("TABLE1").Columns.Delete("PONLQ9")
                Cat.Tables("TABLE1").Columns.Delete("POLMK")
                Cat.Tables("TABLE1").Columns.Delete("ONLMK")
                Cat.Tables("TABLE1").Columns.Delete("RSMK")
                Cat.Tables("TABLE1").Columns.Delete("PSTKQ")
            End If

            ' Presence of PRDQ05 stands for the whole group of eight columns added below, so a
            ' file that has PRDQ05 but lacks one of the others is not repaired by this check.
            AA = ""
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "PRDQ05" Then
                    AA = "HAVE"
                End If
            Next
            If AA <> "HAVE" Then
                ' After each column is added, its Jet Allow Zero Length property is set to -1, the
                ' True value for this provider property; these columns do not go through the
                ' nullable loop used for new tables.
                Cat.Tables("TABLE1").Columns.Append("PRDQ01", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDQ02", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDQ03", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDQ04", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDQ05", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("TEMPNEEDQ", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("TEMPNEEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("TEMPCANPRDQ", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("TEMPCANPRDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("TEMPUSEDQ", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("TEMPUSEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            ' PIITMREC must exist before the PROPIITM index check at the end, because that index
            ' includes it and could not be built on a table without the column.
            AA = ""
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "PIITMREC" Then
                    AA = "HAVE"
                End If
            Next
            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PIITMREC", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PIITMREC").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA = ""

            ' DELDTE is the marker for the seven columns below, four adDate columns and three
            ' one-character text columns, which are added as a group when it is missing.
            AA = ""
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "DELDTE" Then
                    AA = "HAVE"
                End If
            Next
            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("ODRDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DELDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CHKDEL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("SCHDEL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("ETDTYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("ETATYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA = ""

            ' AA1 plays the same flag role as AA for the remaining checks; here CHKPRDQ05 marks
            ' the five CHKPRDQ columns.
            AA1 = ""
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "CHKPRDQ05" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CHKPRDQ01", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("CHKPRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CHKPRDQ02", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("CHKPRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CHKPRDQ03", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("CHKPRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CHKPRDQ04", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("CHKPRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CHKPRDQ05", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("CHKPRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            ' QTYOLD is checked by its own name, so it is added only when that column is absent,
            ' even on files that already carry every other group.
            AA1 = ""
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns.Item(jjj).Name = "QTYOLD" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("QTYOLD", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("QTYOLD").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            AA1 = ""
            ' Indexes are scanned the same way as columns; if PROPIITM is missing it is rebuilt
            ' with the same three columns in the same order as in the new-table definition, so
            ' older files end up with the same index layout.
            For jjj As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                If Cat.Tables("TABLE1").Indexes.Item(jjj).Name = "PROPIITM" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                indx5 = New Index
                With indx5
                    .Name = "PROPIITM"
                    .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("PIITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("TABLE1").Indexes.Append(indx5)
            End If
            AA1 = ""
            ' The upgrade branch ends by closing the connection and releasing the catalog; Cat and
            ' CatConn are left as Nothing, so any later use must open them again.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            ' Reached when the full definition was appended, or when the append failed with a
            ' different code; either way the table object and connection are released and nothing
            ' further is changed in the file.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
