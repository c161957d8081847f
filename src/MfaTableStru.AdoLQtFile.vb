' Makes sure a password-protected Jet database for the current PINO exists and holds a TABLE1
' table with the layout this module expects. AdoLQtFile creates the .MDB file when it is missing
' and opens it through an ADODB connection attached to an ADOX catalog. It then tries to add a
' complete new TABLE1. If that append fails with one specific error code, it works on the TABLE1
' already in the catalog instead, adding whichever column groups are absent and widening PSTA. The
' sub reads the shared variables LqtDir, PINO, PSWD and MTN, and it leaves its work in shared
' variables such as Cat, CatConn, tbl, AA, BB and CC rather than returning a value.
Partial Module MfaTableStru

    ''' <summary>
    ''' There are two paths after the database is opened. In the first, a full TABLE1 is built in
    ''' memory and appended. In the second, an existing TABLE1 is patched column by column. Every
    ''' step from the On Error Resume Next onward runs even if an earlier step failed, so the sub
    ''' never raises an error to its caller for those steps; an error in the file creation or
    ''' connection opening before that point is not covered by it.
    ''' </summary>
    Public Sub AdoLQtFile()
        ' The path is plain concatenation with no separator added, so LqtDir must already end in a
        ' path separator. For example, LqtDir "D:\LQT\" and PINO "P001" give "D:\LQT\P001.MDB".
        DbsName = LqtDir & PINO & ".MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches, so the create step runs only for a new
        ' database and never overwrites an existing one.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create builds an empty database file. The password given in the connection
            ' string becomes the database password, which the connection opened below must then
            ' supply.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog is bound to this open connection, not given a connection string, so all
        ' later table and column changes go through CatConn and the password in PSWD.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here to the end of the sub, any failing statement is skipped and execution
        ' continues with the next one. The Err object is then checked once after the table append
        ' to choose between the create path and the upgrade path.
        On Error Resume Next

        ' The new table is built completely in memory first. It touches the database file only
        ' when Cat.Tables.Append runs below.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Column order here sets the physical column order of a newly created table. For
            ' adVarWChar columns the size is the maximum number of characters, for example 22 for
            ' NBR and 1 for the single-character flag columns.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)         '序
            .Columns.Append("EQREC", ADOX.DataTypeEnum.adInteger, 5)         '序
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)        '项次
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)        '项次
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)        '项次

            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)        '项次
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)      '机种
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)      '机种
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)      '机种
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)      '机种
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)        '等级
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)        '等级
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)        '等级


            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)      '品牌
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)      '机型A
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)      '机型B
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)      '年
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)        '描述1
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)        '描述2
            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)        '描述3
            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)        '规格1
            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)        '规格2
            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)        '规格3
            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)        '规格4
            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)        '备注1
            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)        '备注2
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)      '备注3
            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)      '描述
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)      '描述
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)      '描述
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)      '描述
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)        '描述1
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)        '描述2
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)        '描述3
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)        '规格1
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)        '规格2
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)      '规格3

            .Columns.Append("QTY", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)        '预留给备货

            .Columns.Append("STK", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)        '预留给备货
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)       '订单号
            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adInteger, 7)           '订货数
            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adInteger, 7)           '代入未到货

            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adInteger, 7)           '代入未到货

            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)         '单位

            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)         '单位
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adInteger, 5)           '每箱
            .Columns.Append("PACK", ADOX.DataTypeEnum.adInteger, 6)           '箱数
            .Columns.Append("NW", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adInteger, 6)

            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adInteger, 10)          '单价
            .Columns.Append("QUP", ADOX.DataTypeEnum.adInteger, 10)          '单价
            .Columns.Append("UP", ADOX.DataTypeEnum.adInteger, 10)          '单价
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adInteger, 10)          '单价
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 2)        '状态变更状况
            .Columns.Append("CST", ADOX.DataTypeEnum.adInteger, 10)          '成本
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adInteger, 10)          '成本
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)     '厂商
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)     '厂商
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)       '计划数
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("INSQ", ADOX.DataTypeEnum.adInteger, 7)           '入库数

            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)      '接收类型
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)        '标志
            .Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 7)        '标志

            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adInteger, 7)           '标志
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adInteger, 7)           '标志
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adInteger, 7)           '标志
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adInteger, 7)           '标志
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adInteger, 7)           '标志
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adInteger, 2)           '标志
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adInteger, 2)           '标志
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)        '库存确认
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)        '标志
            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)        '清理标记
            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)        '清理标记
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)        '已包装
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)        '已包装
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)        '已包装
            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)     '计划数
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)     '计划数
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)     '计划数
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)       '出货
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adInteger, 5)
            ' The BQ, PK and DT columns come as ten numbered triples, 01 to 10, with the same
            ' types and sizes as the triples the upgrade path appends. A new table and an upgraded
            ' one therefore end up with the same columns.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)            '出货
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ06", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ07", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ08", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ09", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            .Columns.Append("BQ10", ADOX.DataTypeEnum.adInteger, 7)          '入库数
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)           '出货
            .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)           '入库日期
            ' BOMHAVE and MRPSTAT are the last pair of columns. The upgrade path checks only for
            ' BOMHAVE and adds both of them together when it is missing.
            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)        '已包装
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)        '已包装
            ' Marking every column adColNullable lets rows be inserted without a value for every
            ' field. The loop covers all columns appended above because it runs after the last one
            ' and uses the live Columns.Count.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index takes the name of its single column and is created with ADOX defaults, so
            ' none of the seven is unique. The MTN branch below deletes and recreates indexes with
            ' these same names.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("CSREC", "CSREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
            .Indexes.Append("OURNB2", "OURNB2")
        End With
        ' This is the only statement that writes the new table into the database file. When TABLE1
        ' is created here, the error check below fails and the Else branch just releases the
        ' objects.
        Cat.Tables.Append(tbl)
        ' Only this one error code sends control to the upgrade branch, which works on the TABLE1
        ' already in the catalog. Any other error, or no error, falls through to the Else branch,
        ' which makes no change to the table.
        If Err.Number = -2147217857 Then
            ' The in-memory table that failed to append is discarded. From here on every change
            ' goes through Cat.Tables("TABLE1"), the table already stored in the file.
            tbl = Nothing

            ' One pass over the existing columns sets three markers. AA is set when BQ01 exists,
            ' BB when BOMHAVE exists, and CC when PSTA exists with a defined size of 1. The If
            ' blocks below add or change columns based on these markers.
            For I As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "BQ01" Then
                    AA = "HAVE"
                End If
                If Cat.Tables("TABLE1").Columns(I).Name = "BOMHAVE" Then
                    BB = "HAVE"
                End If
                If Cat.Tables("TABLE1").Columns(I).Name = "PSTA" Then
                    ' PSTA is flagged for change only at size 1. A PSTA already at size 2, as a
                    ' freshly created table has, leaves CC alone and is not rebuilt.
                    If Cat.Tables("TABLE1").Columns("PSTA").DefinedSize = 1 Then
                        CC = "CHANGE"
                    End If
                End If
            Next
            ' BQ01 stands for the whole block of thirty columns, so the ten BQ/PK/DT triples are
            ' added together or not at all. For example, a table that has BQ01 but no BOMHAVE gets
            ' only BOMHAVE and MRPSTAT added below.
            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("BQ01", ADOX.DataTypeEnum.adInteger, 7)
                ' Each appended column is set right away to allow zero-length values. The value -1
                ' is Visual Basic's True.
                Cat.Tables("TABLE1").Columns("BQ01").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ02", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ03", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ04", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ05", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ06", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ07", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ08", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ09", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("BQ10", ADOX.DataTypeEnum.adInteger, 7)
                Cat.Tables("TABLE1").Columns("BQ10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables("TABLE1").Columns("PK10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DT10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' BOMHAVE serves as the marker for both BOMHAVE and MRPSTAT, so MRPSTAT is appended
            ' only when BOMHAVE is absent.
            If BB <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("BOMHAVE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("MRPSTAT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' ADOX cannot change the size of an existing column, so PSTA is dropped and appended
            ' again at size 2. Any values it held are lost, and the new PSTA becomes the last
            ' column of the table.
            If CC = "CHANGE" Then
                Cat.Tables("TABLE1").Columns.Delete("PSTA")
                Cat.Tables("TABLE1").Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 2)
                Cat.Tables("TABLE1").Columns("PSTA").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' When MTN is "Y", the seven indexes are dropped and recreated with the same names and
            ' columns as on a new table. If an index does not exist, its Delete fails and is
            ' skipped under On Error Resume Next, and the following Append still runs.
            If MTN = "Y" Then
                Cat.Tables("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables("TABLE1").Indexes.Delete("CSREC")
                Cat.Tables("TABLE1").Indexes.Delete("PRONBR")
                Cat.Tables("TABLE1").Indexes.Delete("NBR")
                Cat.Tables("TABLE1").Indexes.Delete("OURNBR")
                Cat.Tables("TABLE1").Indexes.Delete("FCTYNBR")
                Cat.Tables("TABLE1").Indexes.Delete("OURNB2")
                Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC")
                Cat.Tables("TABLE1").Indexes.Append("CSREC", "CSREC")
                Cat.Tables("TABLE1").Indexes.Append("PRONBR", "PRONBR")
                Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                Cat.Tables("TABLE1").Indexes.Append("FCTYNBR", "FCTYNBR")
                Cat.Tables("TABLE1").Indexes.Append("OURNB2", "OURNB2")
            End If
            ' Only the catalog reference is released here. CatConn stays as it is after this sub
            ' returns.
            Cat = Nothing
        Else
            ' This branch covers both a successful creation of TABLE1 and any failure other than
            ' the checked code. In both cases the table object and the catalog are released and no
            ' upgrade is attempted.
            tbl = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
