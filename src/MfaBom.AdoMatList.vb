''' <summary>
''' Makes sure a password-protected Jet database MATLST.MDB exists in the folder MproDir and that it
''' holds a MATLST table of part master records. If Dir cannot find the file, it is created first. A
''' connection opened with the same PSWD is then attached to an ADOX catalog, and the table with all
''' its columns is built in memory and appended in one step. Errors after the connection opens are
''' suppressed, so a table that already exists is left untouched. The shared objects tbl, CatConn
''' and Cat are set to Nothing before returning, so callers cannot reuse them afterwards.
''' </summary>
Module MfaBom

    '/// 建立庫存料件主檔
    Public Sub AdoMatList()
        Dim g_nIndex As Integer

        '/// 建立帳冊資料檔
        If Trim(Dir(MproDir & "MATLST.MDB", vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MproDir & "MATLST.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes a new empty Jet database whose password is PSWD, taken from
            ' the connection string. The catalog is dropped right after because it is reopened
            ' below for both the new and the existing case.
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MproDir & "MATLST.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password here must be the same PSWD used when the file was created, otherwise Open
        ' fails before error suppression is turned on.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & MproDir & "MATLST.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on no error stops the routine; the outcome of the table append is read from
        ' Err.Number afterwards instead.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            ' The table must be tied to the catalog before columns are added so the provider can
            ' resolve the column types.
            .ParentCatalog = Cat
            .Name = "MATLST"
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)             '/* 料件之流水記錄編號 */
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)          '/* 型號(料號) */
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)          '/* B/A               */
            .Columns.Append("MATNME", ADOX.DataTypeEnum.adVarWChar, 30)          '/* 型號(料號)說明              */
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)             '/* 業務規格之型號(料號) */
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)          '/* 我國料件之型號(料號)         */
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)           '/* 廠牌              */
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)             '/* 年份              */
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)            '/* 料件申購單位      */
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)             '/* 料件分類  00一般性  01下廠維修  02行態電話  03大理石　04手錶  */
            .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)             '/* B/A 程度         */
            .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)            '/* B/A L程度         */
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 上層料號          */
            .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)            '/* B/A 程度         */
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)               '/* P/H              */
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)             '/* 料件/成品        */
            .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)             '/* 自製/外購         */
            ' Quantities are Double, so fractional amounts can be stored.
            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)               '/* 累計進貨量       */
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 前次累計進貨量   */
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 結存量           */
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)            '/* 期初數            */
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)           '/* 非待料量          */
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)            '/* 可用量            */
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)            '/* 可用保留數        */
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 預定領用量        */
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)            '/* 前項未合計領用量  */
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)             '/* 前月生產用        */
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 呆料              */
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)             '/* 最低結存量        */
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)             '/* 最高結存量        */
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)             '/* 待料保留量        */
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 最近領用數        */
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 領用加          */
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)            '/* 驗退加          */
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)              '/* 驗退減          */
            ' Three separate shelf positions of up to 8 characters each.
            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 8)             '/* 貨架位置A          */
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 8)             '/* 貨架位置B          */
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 8)             '/* 貨架位置C          */
            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)            '/* 庫位高低           */
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 1)           '/* 軟硬體記號         */
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)              '/* 標準成本(單價)     */
            '/* -------------------------------------------------------------------------------------*/
            '/* 2002/8/20新增 */
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 安全單位*/
            ' Unlike the quantity fields above, the safety quantity is kept as text of up to 22
            ' characters.
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)             '/* 安全量*/
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)           '/* 單位因子1--自*/
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)             '/* 單位因子1--成*/
            ' Purchase history is kept in five fixed slots, each with a numeric cost, a quantity
            ' held as 8-character text and a 22-character document number.
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)             '/* 第1次進貨成本*/
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 第1次進貨數量*/
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 第1次進貨憑單號碼*/
            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)             '/* 第2次進貨成本*/
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 第2次進貨數量*/
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 第2次進貨憑單號碼*/
            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)             '/* 第3次進貨成本*/
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 第3次進貨數量*/
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 第3次進貨憑單號碼*/
            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)             '/* 第4次進貨成本*/
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 第4次進貨數量*/
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 第4次進貨憑單號碼*/
            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)             '/* 第5次進貨成本*/
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)            '/* 第5次進貨數量*/
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)           '/* 第5次進貨憑單號碼*/
            '/* -------------------------------------------------------------------------------------*/
            For g_nIndex = 0 To tbl.Columns.Count - 1
                ' Assigning Attributes replaces any other flags, and making each column nullable
                ' lets rows be inserted with only some fields filled.
                .Columns(g_nIndex).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        ' Only this append writes the table into the database file. If MATLST already exists, the
        ' append raises an error that is swallowed, so calling this routine again keeps the
        ' existing table and its data.
        Cat.Tables.Append(tbl)
        ' Both outcomes end the same way, with this specific error number tested on its own.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' Closing the connection releases the routine's hold on the database file before the
            ' shared references are cleared.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Every other outcome, success or another error, is handled here with the same release
            ' of the table, connection and catalog.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub

End Module
