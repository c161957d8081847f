' Opens or creates a Jet database for the order query, named after MfaBom.PMBOM and placed in
' MrpDir2 or MrpDir, and adds a wide table TABLE1 with three indexes to it. If TABLE1 is already
' in the file, the existing table is upgraded in place by adding the PIITMREC and RECHKQTY columns
' when they are missing. In both cases PmOdrWithBomTable2 and PmOdrWithBomTable3 then run while
' the shared Cat and CatConn are still open, and only after they return is the connection closed.
' State is passed through module-level variables (ExpTableStru, strConn, Cat, CatConn, tbl, AA,
' AA1), not through parameters.
Imports System.IO
Imports ADODB
Imports ADOX
Imports ADOX.DataTypeEnum

Partial Module MfaMrpPrd

    Public Sub PmOdrWithBomList()

        '给工单查询用的ODR
        If ExpTableStru.TODES = "CHQTY" Then
            ExpTableStru.DbsName = MrpDir2 & MfaBom.PMBOM & ".MDB"
        Else
            ExpTableStru.DbsName = MrpDir & MfaBom.PMBOM & ".MDB"
        End If
        ' The upgrade branch below refers to the table by the literal "TABLE1", not by TblName, so
        ' this value and those literals must be kept the same.
        ExpTableStru.TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path. The database is created only
        ' in that case, so an existing file and its rows are never replaced.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes a new, empty Jet database protected by PSWD. The catalog is
            ' released at once because the file is reopened through its own connection below.
            Cat.Create(strConn)
            Cat = Nothing
        End If


        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' The file is opened with the same PSWD it was created with. A wrong password makes this
        ' Open fail, and because this line runs before On Error Resume Next, that error reaches
        ' the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to this connection makes the tables and columns appended below go
        ' into this database file.
        Cat.ActiveConnection = CatConn

        '这是录入密码，假如不知道密码，一行也录入不了
        On Error Resume Next
        ' From the preceding On Error Resume Next onward, every runtime error is passed over and
        ' execution continues. The table definition is built in memory only, and nothing is
        ' written to the file until Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Header fields per order row come first: 11 columns from PRODR to MEMK. For
            ' adVarWChar the size is the maximum number of characters, so PRODR holds up to 14.
            .Columns.Append("PRODR", adVarWChar, 14)
            .Columns.Append("PINUMBER", adVarWChar, 14)
            .Columns.Append("PIITMREC", adInteger, 10)
            .Columns.Append("QTY", adInteger, 8)
            .Columns.Append("GRADE", adVarWChar, 1)
            .Columns.Append("AORB", adVarWChar, 1)
            .Columns.Append("PRONBR", adVarWChar, 22)
            .Columns.Append("OURNBR", adVarWChar, 22)
            .Columns.Append("PRODES", adVarWChar, 30)
            .Columns.Append("PUNIT", adVarWChar, 5)
            .Columns.Append("MEMK", adVarWChar, 1)
            ' Fixed component slots follow, each a group of NBR (22 chars), NME (30 chars) and AQ
            ' (integer). The groups run from P01 to P70, giving 210 columns.
            .Columns.Append("P01NBR", adVarWChar, 22)
            .Columns.Append("P01NME", adVarWChar, 30)
            .Columns.Append("P01AQ", adInteger, 6)

            .Columns.Append("P02NBR", adVarWChar, 22)
            .Columns.Append("P02NME", adVarWChar, 30)
            .Columns.Append("P02AQ", adInteger, 6)

            .Columns.Append("P03NBR", adVarWChar, 22)
            .Columns.Append("P03NME", adVarWChar, 30)
            .Columns.Append("P03AQ", adInteger, 6)

            .Columns.Append("P04NBR", adVarWChar, 22)
            .Columns.Append("P04NME", adVarWChar, 30)
            .Columns.Append("P04AQ", adInteger, 6)

            .Columns.Append("P05NBR", adVarWChar, 22)
            .Columns.Append("P05NME", adVarWChar, 30)
            .Columns.Append("P05AQ", adInteger, 6)

            .Columns.Append("P06NBR", adVarWChar, 22)
            .Columns.Append("P06NME", adVarWChar, 30)
            .Columns.Append("P06AQ", adInteger, 6)

            .Columns.Append("P07NBR", adVarWChar, 22)
            .Columns.Append("P07NME", adVarWChar, 30)
            .Columns.Append("P07AQ", adInteger, 6)

            .Columns.Append("P08NBR", adVarWChar, 22)
            .Columns.Append("P08NME", adVarWChar, 30)
            .Columns.Append("P08AQ", adInteger, 6)

            .Columns.Append("P09NBR", adVarWChar, 22)
            .Columns.Append("P09NME", adVarWChar, 30)
            .Columns.Append("P09AQ", adInteger, 6)

            .Columns.Append("P10NBR", adVarWChar, 22)
            .Columns.Append("P10NME", adVarWChar, 30)
            .Columns.Append("P10AQ", adInteger, 6)

            .Columns.Append("P11NBR", adVarWChar, 22)
            .Columns.Append("P11NME", adVarWChar, 30)
            .Columns.Append("P11AQ", adInteger, 6)

            .Columns.Append("P12NBR", adVarWChar, 22)
            .Columns.Append("P12NME", adVarWChar, 30)
            .Columns.Append("P12AQ", adInteger, 6)

            .Columns.Append("P13NBR", adVarWChar, 22)
            .Columns.Append("P13NME", adVarWChar, 30)
            .Columns.Append("P13AQ", adInteger, 6)

            .Columns.Append("P14NBR", adVarWChar, 22)
            .Columns.Append("P14NME", adVarWChar, 30)
            .Columns.Append("P14AQ", adInteger, 6)

            .Columns.Append("P15NBR", adVarWChar, 22)
            .Columns.Append("P15NME", adVarWChar, 30)
            .Columns.Append("P15AQ", adInteger, 6)

            .Columns.Append("P16NBR", adVarWChar, 22)
            .Columns.Append("P16NME", adVarWChar, 30)
            .Columns.Append("P16AQ", adInteger, 6)

            .Columns.Append("P17NBR", adVarWChar, 22)
            .Columns.Append("P17NME", adVarWChar, 30)
            .Columns.Append("P17AQ", adInteger, 6)

            .Columns.Append("P18NBR", adVarWChar, 22)
            .Columns.Append("P18NME", adVarWChar, 30)
            .Columns.Append("P18AQ", adInteger, 6)

            .Columns.Append("P19NBR", adVarWChar, 22)
            .Columns.Append("P19NME", adVarWChar, 30)
            .Columns.Append("P19AQ", adInteger, 6)

            .Columns.Append("P20NBR", adVarWChar, 22)
            .Columns.Append("P20NME", adVarWChar, 30)
            .Columns.Append("P20AQ", adInteger, 6)

            .Columns.Append("P21NBR", adVarWChar, 22)
            .Columns.Append("P21NME", adVarWChar, 30)
            .Columns.Append("P21AQ", adInteger, 6)

            .Columns.Append("P22NBR", adVarWChar, 22)
            .Columns.Append("P22NME", adVarWChar, 30)
            .Columns.Append("P22AQ", adInteger, 6)

            .Columns.Append("P23NBR", adVarWChar, 22)
            .Columns.Append("P23NME", adVarWChar, 30)
            .Columns.Append("P23AQ", adInteger, 6)

            .Columns.Append("P24NBR", adVarWChar, 22)
            .Columns.Append("P24NME", adVarWChar, 30)
            .Columns.Append("P24AQ", adInteger, 6)

            .Columns.Append("P25NBR", adVarWChar, 22)
            .Columns.Append("P25NME", adVarWChar, 30)
            .Columns.Append("P25AQ", adInteger, 6)

            .Columns.Append("P26NBR", adVarWChar, 22)
            .Columns.Append("P26NME", adVarWChar, 30)
            .Columns.Append("P26AQ", adInteger, 6)

            .Columns.Append("P27NBR", adVarWChar, 22)
            .Columns.Append("P27NME", adVarWChar, 30)
            .Columns.Append("P27AQ", adInteger, 6)

            .Columns.Append("P28NBR", adVarWChar, 22)
            .Columns.Append("P28NME", adVarWChar, 30)
            .Columns.Append("P28AQ", adInteger, 6)

            .Columns.Append("P29NBR", adVarWChar, 22)
            .Columns.Append("P29NME", adVarWChar, 30)
            .Columns.Append("P29AQ", adInteger, 6)

            .Columns.Append("P30NBR", adVarWChar, 22)
            .Columns.Append("P30NME", adVarWChar, 30)
            .Columns.Append("P30AQ", adInteger, 6)

            .Columns.Append("P31NBR", adVarWChar, 22)
            .Columns.Append("P31NME", adVarWChar, 30)
            .Columns.Append("P31AQ", adInteger, 6)

            .Columns.Append("P32NBR", adVarWChar, 22)
            .Columns.Append("P32NME", adVarWChar, 30)
            .Columns.Append("P32AQ", adInteger, 6)

            .Columns.Append("P33NBR", adVarWChar, 22)
            .Columns.Append("P33NME", adVarWChar, 30)
            .Columns.Append("P33AQ", adInteger, 6)

            .Columns.Append("P34NBR", adVarWChar, 22)
            .Columns.Append("P34NME", adVarWChar, 30)
            .Columns.Append("P34AQ", adInteger, 6)

            .Columns.Append("P35NBR", adVarWChar, 22)
            .Columns.Append("P35NME", adVarWChar, 30)
            .Columns.Append("P35AQ", adInteger, 6)

            .Columns.Append("P36NBR", adVarWChar, 22)
            .Columns.Append("P36NME", adVarWChar, 30)
            .Columns.Append("P36AQ", adInteger, 6)

            .Columns.Append("P37NBR", adVarWChar, 22)
            .Columns.Append("P37NME", adVarWChar, 30)
            .Columns.Append("P37AQ", adInteger, 6)

            .Columns.Append("P38NBR", adVarWChar, 22)
            .Columns.Append("P38NME", adVarWChar, 30)
            .Columns.Append("P38AQ", adInteger, 6)

            .Columns.Append("P39NBR", adVarWChar, 22)
            .Columns.Append("P39NME", adVarWChar, 30)
            .Columns.Append("P39AQ", adInteger, 6)

            .Columns.Append("P40NBR", adVarWChar, 22)
            .Columns.Append("P40NME", adVarWChar, 30)
            .Columns.Append("P40AQ", adInteger, 6)

            '2018/08/27
            .Columns.Append("P41NBR", adVarWChar, 22)
            .Columns.Append("P41NME", adVarWChar, 30)
            .Columns.Append("P41AQ", adInteger, 6)

            .Columns.Append("P42NBR", adVarWChar, 22)
            .Columns.Append("P42NME", adVarWChar, 30)
            .Columns.Append("P42AQ", adInteger, 6)

            .Columns.Append("P43NBR", adVarWChar, 22)
            .Columns.Append("P43NME", adVarWChar, 30)
            .Columns.Append("P43AQ", adInteger, 6)

            .Columns.Append("P44NBR", adVarWChar, 22)
            .Columns.Append("P44NME", adVarWChar, 30)
            .Columns.Append("P44AQ", adInteger, 6)

            .Columns.Append("P45NBR", adVarWChar, 22)
            .Columns.Append("P45NME", adVarWChar, 30)
            .Columns.Append("P45AQ", adInteger, 6)

            .Columns.Append("P46NBR", adVarWChar, 22)
            .Columns.Append("P46NME", adVarWChar, 30)
            .Columns.Append("P46AQ", adInteger, 6)

            .Columns.Append("P47NBR", adVarWChar, 22)
            .Columns.Append("P47NME", adVarWChar, 30)
            .Columns.Append("P47AQ", adInteger, 6)

            .Columns.Append("P48NBR", adVarWChar, 22)
            .Columns.Append("P48NME", adVarWChar, 30)
            .Columns.Append("P48AQ", adInteger, 6)

            .Columns.Append("P49NBR", adVarWChar, 22)
            .Columns.Append("P49NME", adVarWChar, 30)
            .Columns.Append("P49AQ", adInteger, 6)

            .Columns.Append("P50NBR", adVarWChar, 22)
            .Columns.Append("P50NME", adVarWChar, 30)
            .Columns.Append("P50AQ", adInteger, 6)

            .Columns.Append("P51NBR", adVarWChar, 22)
            .Columns.Append("P51NME", adVarWChar, 30)
            .Columns.Append("P51AQ", adInteger, 6)

            .Columns.Append("P52NBR", adVarWChar, 22)
            .Columns.Append("P52NME", adVarWChar, 30)
            .Columns.Append("P52AQ", adInteger, 6)

            .Columns.Append("P53NBR", adVarWChar, 22)
            .Columns.Append("P53NME", adVarWChar, 30)
            .Columns.Append("P53AQ", adInteger, 6)

            .Columns.Append("P54NBR", adVarWChar, 22)
            .Columns.Append("P54NME", adVarWChar, 30)
            .Columns.Append("P54AQ", adInteger, 6)

            .Columns.Append("P55NBR", adVarWChar, 22)
            .Columns.Append("P55NME", adVarWChar, 30)
            .Columns.Append("P55AQ", adInteger, 6)

            .Columns.Append("P56NBR", adVarWChar, 22)
            .Columns.Append("P56NME", adVarWChar, 30)
            .Columns.Append("P56AQ", adInteger, 6)

            .Columns.Append("P57NBR", adVarWChar, 22)
            .Columns.Append("P57NME", adVarWChar, 30)
            .Columns.Append("P57AQ", adInteger, 6)

            .Columns.Append("P58NBR", adVarWChar, 22)
            .Columns.Append("P58NME", adVarWChar, 30)
            .Columns.Append("P58AQ", adInteger, 6)

            .Columns.Append("P59NBR", adVarWChar, 22)
            .Columns.Append("P59NME", adVarWChar, 30)
            .Columns.Append("P59AQ", adInteger, 6)



            ' The slots continue to P70. With 11 header columns, 210 slot columns and 3 trailing
            ' columns the table has 224 fields. Jet allows 255 fields per table, so with the 14
            ' non-slot columns no more than 80 slot groups would fit (14 + 3 × 80 = 254).
            .Columns.Append("P60NBR", adVarWChar, 22)
            .Columns.Append("P60NME", adVarWChar, 30)
            .Columns.Append("P60AQ", adInteger, 6)

            .Columns.Append("P61NBR", adVarWChar, 22)
            .Columns.Append("P61NME", adVarWChar, 30)
            .Columns.Append("P61AQ", adInteger, 6)

            .Columns.Append("P62NBR", adVarWChar, 22)
            .Columns.Append("P62NME", adVarWChar, 30)
            .Columns.Append("P62AQ", adInteger, 6)

            .Columns.Append("P63NBR", adVarWChar, 22)
            .Columns.Append("P63NME", adVarWChar, 30)
            .Columns.Append("P63AQ", adInteger, 6)

            .Columns.Append("P64NBR", adVarWChar, 22)
            .Columns.Append("P64NME", adVarWChar, 30)
            .Columns.Append("P64AQ", adInteger, 6)

            .Columns.Append("P65NBR", adVarWChar, 22)
            .Columns.Append("P65NME", adVarWChar, 30)
            .Columns.Append("P65AQ", adInteger, 6)

            .Columns.Append("P66NBR", adVarWChar, 22)
            .Columns.Append("P66NME", adVarWChar, 30)
            .Columns.Append("P66AQ", adInteger, 6)

            .Columns.Append("P67NBR", adVarWChar, 22)
            .Columns.Append("P67NME", adVarWChar, 30)
            .Columns.Append("P67AQ", adInteger, 6)

            .Columns.Append("P68NBR", adVarWChar, 22)
            .Columns.Append("P68NME", adVarWChar, 30)
            .Columns.Append("P68AQ", adInteger, 6)

            .Columns.Append("P69NBR", adVarWChar, 22)
            .Columns.Append("P69NME", adVarWChar, 30)
            .Columns.Append("P69AQ", adInteger, 6)

            .Columns.Append("P70NBR", adVarWChar, 22)
            .Columns.Append("P70NME", adVarWChar, 30)
            .Columns.Append("P70AQ", adInteger, 6)

            ' These three trailing totals end the definition. RECHKQTY is also added by the
            ' upgrade branch for files created before it existed.
            .Columns.Append("TITEM", adInteger, 4)
            .Columns.Append("TQTY", adInteger, 5)
            .Columns.Append("RECHKQTY", adInteger, 8)

            ' Every column is marked nullable before the table is appended, so a row can leave
            ' unused slots and totals empty. The loop runs over all 224 columns, IENG 0 to 223.
            For IENG As Integer = 0 To tbl.Columns.Count - 1
                .Columns(IENG).Attributes = ADOX.ColumnAttributesEnum.adColNullable '允许空值
            Next
            ' Three indexes are added, each named after its single column. Unique is never set, so
            ' duplicate PRONBR, OURNBR or PRODR values are allowed. The Index objects are kept in
            ' ExpTableStru fields instead of locals.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "PRONBR"
                .Columns.Append("PRONBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "OURNBR"
                .Columns.Append("OURNBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)

            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "PRODR"
                .Columns.Append("PRODR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)

        End With
        ' This is the only step that writes the table. If TABLE1 already exists in the file,
        ' Append raises an error, which is passed over and then tested through Err.Number.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads to the upgrade of the existing table. Success, or any
        ' other error, takes the Else branch.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' AA is reused as a found flag. It is reset to an empty string and set to "HAVE" only
            ' when a matching column name is seen.
            AA = ""

            ' Scanning the existing table's columns by name tells whether an older file lacks
            ' PIITMREC. When it is absent the column is appended with no values in rows already
            ' stored.
            For IENG As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(IENG).Name = "PIITMREC" Then
                    AA = "HAVE"
                End If
            Next

            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PIITMREC", adInteger, 10)
                ' The Jet provider property "Jet OLEDB:Allow Zero Length" is set to -1, the Jet
                ' value for true, on the column just added.
                Cat.Tables("TABLE1").Columns("PIITMREC").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            AA = ""
            AA1 = ""
            '2018/07/12
            For IENG As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' RECHKQTY is checked the same way with AA1 as the flag, so a file missing either
                ' column, or both, is brought up to the layout that the later steps expect.
                If Cat.Tables("TABLE1").Columns(IENG).Name = "RECHKQTY" Then
                    AA1 = "HAVE"
                End If
            Next

            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("RECHKQTY", adInteger, 8)
                Cat.Tables("TABLE1").Columns("RECHKQTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            ' PmOdrWithBomTable2 and then PmOdrWithBomTable3 run here, while the catalog and the
            ' connection are still open. Closing before these calls would leave them without an
            ' open connection.
            PmOdrWithBomTable2()

            PmOdrWithBomTable3()

            ' Closing and releasing the connection and the catalog lets go of the database file
            ' once the later steps have finished.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch runs after a fresh TABLE1 was appended, and also after any error other
            ' than the one tested above. It releases the definition and then runs the same steps
            ' in the same order before closing.
            tbl = Nothing
            PmOdrWithBomTable2()

            PmOdrWithBomTable3()

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If


    End Sub


End Module
