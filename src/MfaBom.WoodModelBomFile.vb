' Creates a Jet database file whose name comes from BomFile under ProdDir, and defines a table of
' the same name inside it. On the first run it creates an empty file that needs a password. On
' every run it opens the file with that password through an ADODB connection bound to an ADOX
' catalog. It then builds in memory a table with eleven header columns and forty repeated part
' slots of five columns each, indexes the five identifier columns, and appends the table in one
' step. Errors are suppressed, so a failed append does not stop the sub. The connection and
' catalog are closed and released on every path. Mdb, strConn, Cat, CatConn and tbl are shared
' variables, not locals, and this sub leaves them set to Nothing except Mdb and strConn.
Partial Module MfaBom

    '2025-06-02 木門BOM檔建立
    Public Sub WoodModelBomFile()
        ' Mdb serves as both the file base name and the table name set below, so changing BomFile
        ' renames both together.
        Mdb = BomFile
        ' Dir returns an empty string when no file matches, so the file is created only when it is
        ' absent. An existing file is reused with whatever tables and data it already holds.
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            ' The password goes into the connection string at creation time, so every later open
            ' of this file must supply the same PSWD. The open below does exactly that.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB" & _
                      ";Jet OLEDB:Database Password=" & PSWD & ";"

            ' Catalog.Create writes a new empty database file. Setting Cat to Nothing right away
            ' releases it before the file is opened again for the table definition.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        ' ProdDir is joined directly to the file name, so it must already end with a path
        ' separator. For example, ProdDir "C:\Prod\" and BomFile "WBOM" give "C:\Prod\WBOM.MDB".
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & Mdb & ".MDB" & _
                    ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the open connection makes the later Tables.Append act on this file rather than
        ' on a new one.
        Cat.ActiveConnection = CatConn

        ' From here to the end of the sub, any runtime error is skipped and execution continues
        ' with the next line. Err.Number at the check further down holds the most recent error
        ' raised, which need not come from the table append.
        On Error Resume Next
        ' The table exists only in memory while columns and indexes are added. Nothing reaches the
        ' file until Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            ' Attaching the table to the open catalog before defining columns ties the definition
            ' to the Jet provider that will store it.
            .ParentCatalog = Cat
            .Name = Mdb

            ' These are the five identifier columns that get indexes below. Sizes for adVarWChar
            ' are maximum character counts of Unicode text, so the 25 and 22 limits cap what
            ' callers can store.
            .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            ' MODELKIND and the CHK/MEMK columns are one-character text columns, so only a single
            ' code character fits in each.
            .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30) '鋁料配色料號1
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30) '鋁材檔組序號 05/06/2015 
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1) '開, 關門 KIND = '13' 或 ‘14’ 2017/10/18
            .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The first of forty part slots, P01 through P40. Every slot has the same five
            ' columns: number (30 chars), group (5), name (30), and two double columns. The size
            ' argument has no effect on a fixed-width double.
            .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P01GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P01CST", ADOX.DataTypeEnum.adDouble, 10)

            ' Each slot copies P01's layout with only the two-digit number changed. Code that
            ' reads or writes slots by building names such as "P" & Format(n, "00") & "NBR"
            ' depends on these names staying in step.
            .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P02CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P03CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P04CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P05CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P06CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P07CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P08CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P09CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P10CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P11CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P12CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P13CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P14CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P15CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P16CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P17CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P18CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P19CST", ADOX.DataTypeEnum.adDouble, 10)

            ' The slot layout repeats unchanged through P40. A change to one slot's width or type
            ' would leave that slot unlike the others.
            .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P20CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P21CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P22CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P23CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P24CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P25CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P26CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P27CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P28CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P29CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P30CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P31GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P31AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P31CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P32GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P32AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P32CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P33GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P33AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P33CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P34GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P34AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P34CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P35GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P35AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P35CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P36GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P36AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P36CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P37GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P37AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P37CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P38GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P38AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P38CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P39GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P39AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P39CST", ADOX.DataTypeEnum.adDouble, 10)

            ' Eleven header columns plus 40 slots × 5 columns make 211 columns. Jet allows at most
            ' 255 per table, so at most eight more slots fit (251 columns), and a ninth would
            ' reach 256.
            .Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P40GPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P40AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P40CST", ADOX.DataTypeEnum.adDouble, 10)

            ' The loop runs over every appended column, indexes 0 through 210, and marks each as
            ' nullable. A row can therefore leave out any slot or header value. Assigning
            ' Attributes replaces rather than combines flags, and no other flags are set here.
            For k As Integer = 0 To tbl.Columns.Count - 1
                .Columns(k).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index covers one column and shares its name. Unique defaults to false in ADOX,
            ' so duplicate model, make or part numbers are accepted. The indexes are stored
            ' together with the table when it is appended.
            .Indexes.Append("GMODELNBR", "GMODELNBR")
            .Indexes.Append("GMAKENBR", "GMAKENBR")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("NBR", "NBR")
        End With
        ' The single write of the whole definition: table, 211 columns and five indexes. If the
        ' file already has a table with this name, the append fails under Resume Next and the
        ' existing table and its rows are left as they were.
        Cat.Tables.Append(tbl)
        ' Both branches release the table object, close the connection, and drop the catalog in
        ' the same order. The error is neither cleared nor reported here, so the sub returns
        ' normally whether or not the table was created.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' Closing the connection before dropping the references releases this process's hold
            ' on the .MDB file, so later code that opens it with the password does not contend
            ' with a lingering connection.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub


End Module
