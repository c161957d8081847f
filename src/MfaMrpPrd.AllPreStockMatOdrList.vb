' Ensures that a password-protected Jet database file, PREMASTK.MDB in the stock directory, exists
' and holds a table TABLE1 with a fixed layout of material, stock, order and per-period quantity
' columns and five indexes. If the file is missing, ADOX creates an empty database first. An ADODB
' connection opened with PSWD is then bound to an ADOX catalog, and the full table definition is
' built in memory and appended under On Error Resume Next. One specific error number from that
' append leads to a branch that reads the existing TABLE1 and adds FROMMRP and MRPNBR when FROMMRP
' is absent. Any other error is rethrown after the objects are released. All working objects
' (ExpTableStru, strConn, Cat, CatConn, tbl, AA1, PSWD) are module-level state shared with other
' code.
Imports VB = Microsoft.VisualBasic

Partial Module MfaMrpPrd

    ''' <summary>
    ''' Takes no parameters. The stock directory, the password and the catalog, connection and table
    ''' variables all come from module-level state, and this method overwrites Cat, CatConn and tbl.
    ''' </summary>
    Public Sub AllPreStockMatOdrList()

        ' The path is plain concatenation, so StkDir must already end with a path separator, or
        ' the file lands beside the intended folder under a merged name.
        ExpTableStru.DbsName = ExpTableStru.StkDir & "PREMASTK.MDB"
        ' The upgrade branch further down names "TABLE1" literally instead of reading TblName, so
        ' both must keep the same value.
        ExpTableStru.TblName = "TABLE1"


        '-- 20150803 tempmast mark
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, which is the only case in
        ' which a new database is created here.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ' The password is included in the creation string so the new file carries PSWD, which
            ' the Open call below has to supply again.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                 "Data Source=" & ExpTableStru.DbsName & ";" & _
                 "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closing the catalog's connection releases the new file so the separate connection
            ' below can open it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
               "Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' This connection supplies the password. The catalog works through it, so table creation
        ' and the later column scan both run on this open file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                   "data source=" & ExpTableStru.DbsName & ";" & _
                   "Jet OLEDB:Database Password=" & PSWD & ";")

        ' Assign active connection to the Catalog object.
        Cat.ActiveConnection = CatConn

        ' Create a Table object.
        On Error Resume Next


        '---------------------------------------------------------------------------------------------------------
        tbl = New ADOX.Table
        ' Everything inside this block only builds an in-memory definition. Nothing reaches the
        ' file until Cat.Tables.Append. Because On Error Resume Next is active, a failing Append
        ' here is skipped silently and the table is created without that column or index.
        With tbl

            ' The table is bound to the catalog before its columns are added, so the Jet-specific
            ' column properties are reachable through the same provider.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' ITMREC is a Double and gets its own index named ITMREC. No Unique or PrimaryKey flag
            ' is set on any index here, so duplicate values are allowed.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)

            'mda sj
            'mda shp
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)   '用料號mdamatc          oknbr  mbibs         
            ' For adVarWChar columns the third argument is the maximum character count, so a value
            ' longer than 22 characters cannot be stored in MATNBR, NBR, OURNBR or PINBR.
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)   '用料號mdamatc          oknbr  mbibs         
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)   '用料號mdamatc          oknbr  mbibs         
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)   '用料號mdamatc          oknbr  mbibs         
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 30) '並用料號mfamatc          oknbr  mbibs         
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 30) '並用料號mfamatc          oknbr  mbibs         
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

            ' For Double and Date columns the size argument does not give a width the way it does
            ' for text columns. Their range comes from the type itself.
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)    '料件外箱長度 computer count
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)    '料件外箱寬度 
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)    '料件外箱高度
            .Columns.Append("GLEN", ADOX.DataTypeEnum.adDouble, 10)    '料件內箱長度
            .Columns.Append("GWID", ADOX.DataTypeEnum.adDouble, 10)    '料件內箱寬度 
            .Columns.Append("GHIG", ADOX.DataTypeEnum.adDouble, 10)    '料件內箱高度
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)    '托盤長度
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)    '托盤寬度 
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)    '托盤高度
            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)    '料件淨重        masmag  mdavn3  oknw1  mbienw
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)    '總重            masmag         oknw2  mbiegw   
            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)    '單位成本mfamxq          oknvn1 
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adDouble, 10)    '當日單位成本mfamxq          oknvn1 
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdabscser        okchk3 
            .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdabscser        okchk3 
            .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdacmbmdl        okcmdl  
            .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30)    '用料號mdacmbmdl        okcmdl  
            .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdacmbmdl        okcmdl  
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdaatrans        okccde  
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)    '用料號mdadamunit       dpbdta  
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)    '用料號mdaatlink        atlink  
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdaastep 
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdaostep 
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)    '用料號用RHSTMK

            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdadstp  
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)    '複位码用料號mdaphse         
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)    '用料號mdacino         
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)    '盤存可用量oksafe          
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)    '總計採購量基本單位 masmag         본포장단위구매량
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)    '總計採購量 masmag         본포장단위구매량
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)    '庫存量          
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)    '作業中庫存量    
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)    '有效庫存量      
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)    '無效庫存量      
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)    '訂購需求量      
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)    '訂購需求量      
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)    '訂購需求量      
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)    '惜售需求量      
            ' LINDTE, LODTE, RTNDTE, SCHDEL, DELDTE and the DT columns are true Date columns, so
            ' code that writes them has to pass date values, not text.
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)    '最後入庫日     日期後來開成了文字,則回開天文字,用資料庫的日期是固定的.
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)    '最後入庫量      
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)    '入庫總量        
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)    '報廢數量        
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)    '最後盤存量      
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)    '出庫總量        
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)    '最後出庫日     日期後來開成了文字,則回開天文字,用資料庫的日期是固定的.
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)    '註銷量          
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)    '退貨量          
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)    '最後退貨日--> 用ORDREC同條件搜尋zpkrdte是0000000. 回最後zpkrdte                用workingstorage(4..11)
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)    '庫存地點  
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)    '緊急採購標誌    
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 3)    '型號軟件標識    
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)    '成本計算參考幣別
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)    '成本計算匯率    
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)    '系統計算成本    
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)    '台區            mlimlc 
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)    '檢_標記        
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The BQ, DT, RTNQ and BADQ columns repeat as a group for suffixes 01 to 05, and
            ' PRDQ01 to PRDQ05 follow. Code that fills them must keep each row's matching suffixes
            ' together.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 10)    '一月數量    
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)    '修改一月日從varchar->date
            .Columns.Append("RTNQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)    '修改一月日從varchar->date
            .Columns.Append("RTNQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)    '修改一月日從varchar->date
            .Columns.Append("RTNQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)    '修改一月日從varchar->date
            .Columns.Append("RTNQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BADQ04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)    '修改一月日從varchar->date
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
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' ODRITEM is numeric while PROODR is text. Together they form the PINOITEM index.
            .Columns.Append("ODRITEM", ADOX.DataTypeEnum.adDouble, 8)
            ' FROMMRP and MRPNBR are the last two columns. They are also the two the upgrade
            ' branch adds, so an older TABLE1 ends with the same trailing columns as a new one.
            .Columns.Append("FROMMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)

            '--Set columns as nullable. 
            Dim wCtr As Integer
            ' This runs after every Append above, so it covers all columns of a new table.
            ' Assigning Attributes replaces any earlier flags, leaving each column marked only
            ' nullable. It does not reach columns added later by the upgrade branch.
            For wCtr = 0 To tbl.Columns.Count - 1
                .Columns(wCtr).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next wCtr
            '-----------------------------------------------------#
            ExpTableStru.indx0 = New ADOX.IndexClass
            ' Indexes are appended to tbl before the table goes to the catalog, so they are
            ' created together with it. Single-column indexes take the column's own name.
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.IndexClass
            With ExpTableStru.indx1
                .Name = "MATNBR"
                .Columns.Append("MATNBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)

            ExpTableStru.indx2 = New ADOX.IndexClass
            With ExpTableStru.indx2
                ' Column order matters in composite indexes. PINOITEM sorts by PROODR first and
                ' then ODRITEM, so it serves lookups by order alone or by order and item.
                .Name = "PINOITEM"
                .Columns.Append("PROODR")
                .Columns.Append("ODRITEM")
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)

            ExpTableStru.indx3 = New ADOX.IndexClass
            With ExpTableStru.indx3
                .Name = "MATPINO"
                ' MATPINO sorts by material and then order, the reverse lead column of PINOITEM.
                .Columns.Append("MATNBR")
                .Columns.Append("PROODR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx3)

            ExpTableStru.indx4 = New ADOX.IndexClass
            With ExpTableStru.indx4
                ' SFAPIMAT leads with SFCTY, then PROODR, then MATNBR, for lookups scoped by SFCTY
                ' first.
                .Name = "SFAPIMAT"
                .Columns.Append("SFCTY")
                .Columns.Append("PROODR")
                .Columns.Append("MATNBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx4)
            '-----------------------------------------------------#

        End With


        ' This is the single point where the table is written to the file. Under Resume Next a
        ' failure leaves its number in Err, which the next line inspects.
        Cat.Tables.Append(tbl)
        ' Only this error number is handled as an existing table: the branch then reads
        ' Cat.Tables.Item("TABLE1") and never tries to create it again.
        If Err.Number = -2147217857 Then
            '20150803 add FROMMRP, MRPNBR 
            tbl = Nothing

            ' AA1 is module-level and may hold a value from earlier code, so it is reset before
            ' the scan to avoid a stale "HAVE".
            AA1 = ""
            ' Example: if the existing table has 95 columns, indexes 0 to 94 are checked. AA1
            ' becomes "HAVE" only when one of them is named exactly FROMMRP.
            For I As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "FROMMRP" Then
                    AA1 = "HAVE"
                End If
            Next I
            ' Only FROMMRP is checked, and both columns are added together, so a table that
            ' already has FROMMRP is assumed to have MRPNBR too.
            If AA1 <> "HAVE" Then

                Cat.Tables.Item("TABLE1").Columns.Append("FROMMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                ' Setting Allow Zero Length to -1 (True in the provider's property value) lets
                ' these two text columns store empty strings, not just values or nulls.
                Cat.Tables.Item("TABLE1").Columns.Item("FROMMRP").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables.Item("TABLE1").Columns.Item("MRPNBR").Properties("Jet OLEDB:Allow Zero Length").Value = -1

            End If

            '----------------------

            CatConn.Close()
            ' This branch ends with Err still set and Resume Next still active. The error is not
            ' passed on, so the caller sees an existing table as success.
            CatConn = Nothing
            Cat = Nothing

        Else
            ' This branch runs both after a successful create and after any error number other
            ' than the one checked above. It releases the objects, then passes any such error on.
            Dim wErr As Exception = Nothing
            ' The error has to be captured now, because the On Error GoTo 0 below clears Err.
            ' Without this copy the failure would be lost.
            If Err.Number <> 0 Then wErr = Err.GetException()
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' This restores normal error handling, so the Throw below propagates to the caller
            ' instead of being skipped.
            On Error GoTo 0
            If wErr IsNot Nothing Then
                ' After a successful create wErr stays Nothing and the method just returns.
                ' Otherwise the caller receives the original exception from the table append or an
                ' earlier step, but only after the connection has been closed.
                Throw wErr
            End If

        End If

    End Sub

End Module
