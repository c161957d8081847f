' Makes sure a Jet database file named OLDBOM.MDB exists in ProdDir, creating it with the PSWD
' password when it is missing, then opens it and tries to add a table that is also named OLDBOM.
' The table is first defined in memory on the module-level tbl and only then appended to the
' catalog in one call. That definition has eleven leading text columns and forty-eight repeated
' five-column groups, with every column marked nullable and three single-column indexes. Cat,
' CatConn, tbl, Mdb and strConn are module-level state shared with the rest of MfaBom, so Mdb and
' strConn keep this file's values after the sub returns. Errors raised while creating or opening
' the file reach the caller directly, while errors after the connection opens are deferred and
' checked once at the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX

Partial Module MfaBom
    Public Sub OldBomFile()
        ' Mdb serves as both the file's base name and, at .Name below, the table's name, so
        ' changing it renames both together.
        Mdb = "OLDBOM"
        ' Dir returns an empty string when no file matches, so this block runs only for a missing
        ' file; an existing file is reused as it is, and its contents are not checked.
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            ' The password goes into the creation string, so a file made here is protected by PSWD
            ' from the start.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create both writes the new empty .MDB and opens a connection to it; that
            ' connection is closed and the catalog released so the file is not held open when it
            ' is reopened below.
            Cat.Create(strConn)
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The same PSWD is supplied as at creation; a failing Open here is not covered by Resume
        ' Next, so it reaches the caller and nothing opened so far is released.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0" & ";data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the open connection to the catalog is what makes Cat.Tables.Append below write
        ' into this file.
        Cat.ActiveConnection = CatConn
        ' From here to the end every runtime error is suppressed and execution continues at the
        ' next statement, so the cleanup always runs; Err holds only the most recent error, so an
        ' earlier failure can be replaced by a later one before it is checked.
        On Error Resume Next
        ' tbl is module-level and reassigned on every call, so any definition left from an earlier
        ' call is discarded.
        tbl = New ADOX.Table


        With tbl
            ' The table is linked to Cat before columns are added; nothing is written to the file
            ' until Tables.Append runs.
            .ParentCatalog = Cat
            .Name = Mdb
            ' adVarWChar columns are variable-length Unicode text whose size argument is the
            ' maximum character count, so PRONBR holds up to 22 characters; PRONBR, OURNBR and NBR
            ' share the 22 width of the per-group NBR and GPN columns and are the three columns
            ' indexed below.
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRODES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)


            ' Each group repeats one fixed layout: NBR and GPN at 22 characters, NME at 30, AQ as
            ' a double and MA at one character. Only the two-digit prefix changes from P01 to P48,
            ' so the AQ column of group 7 is named P07AQ.
            .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
            ' AQ is the only numeric column in each group, and the AQ columns are the only numeric
            ' columns in the whole table; every other column is text.
            .Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P01MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P02MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P03MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P04MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P05MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P06MA", ADOX.DataTypeEnum.adVarWChar, 1)


            .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P07MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P08MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P09MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P10MA", ADOX.DataTypeEnum.adVarWChar, 1)


            .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P11MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P12MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P13MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P14MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P15MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P16MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P17MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P18MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P19MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P20MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P21MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P22MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P23MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P24MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P25MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P26MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P27MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P28MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P29MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P30MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P31GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P31AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P31MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P32GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P32AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P32MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P33GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P33AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P33MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P34GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P34AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P34MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P35GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P35AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P35MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P36GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P36AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P36MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P37GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P37AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P37MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P38GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P38AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P38MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P39GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P39AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P39MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P40GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P40AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P40MA", ADOX.DataTypeEnum.adVarWChar, 1)


            .Columns.Append("P41NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P41GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P41NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P41AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P41MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P42NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P42GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P42NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P42AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P42MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P43NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P43GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P43NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P43AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P43MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P44NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P44GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P44NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P44AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P44MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P45NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P45GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P45NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P45AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P45MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P46NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P46GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P46NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P46AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P46MA", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("P47NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P47GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P47NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P47AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P47MA", ADOX.DataTypeEnum.adVarWChar, 1)

            ' P48 is the last group. Eleven leading columns plus 48 groups of five gives 251
            ' columns, and Jet allows at most 255 fields in a table, so only four more columns
            ' would fit and a further full group of five would not.
            .Columns.Append("P48NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P48GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P48NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P48AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P48MA", ADOX.DataTypeEnum.adVarWChar, 1)


        End With

        With tbl
            Dim x As Integer
            ' Columns are indexed from 0, so with 251 columns x runs from 0 through 250.
            ' Attributes is assigned rather than combined, which leaves adColNullable as each
            ' column's only attribute. Because this happens before the table is appended, every
            ' column is created accepting Null.
            For x = 0 To CInt(tbl.Columns.Count) - 1
                .Columns(x).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next x


            ' Each call creates an index named after its column and covering only that column; no
            ' Unique or PrimaryKey flag is set, so these indexes do not reject duplicate PRONBR,
            ' OURNBR or NBR values.
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("NBR", "NBR")
        End With

        ' This single call creates the table, its columns and its indexes in the file. If it
        ' fails, for instance when a reused file already has a table named OLDBOM, the error stays
        ' in Err for the checks below instead of stopping the sub.
        Cat.Tables.Append(tbl)

        ' On this error number the objects are released and the sub returns at once. Any other
        ' error number falls through to the same release steps below and is then raised to the
        ' caller.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Exit Sub returns normally, so the caller cannot tell this case apart from a
            ' successful append.
            Exit Sub
        End If
        ' Number and description are copied before cleanup because a failure in CatConn.Close,
        ' still under Resume Next, would overwrite Err and lose the error from the append.
        Dim errNum As Integer = Err.Number
        Dim errDesc As String = Err.Description
        ' Cleanup runs for success and failure alike, so the connection is closed before any error
        ' is raised. Setting the shared fields to Nothing keeps later code from reusing this
        ' catalog or connection.
        tbl = Nothing
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        ' A captured number of zero means nothing failed since Resume Next was turned on, and the
        ' sub ends normally.
        If errNum <> 0 Then
            ' Resume Next has to be switched off first, or the raised error would be suppressed
            ' like the earlier ones instead of reaching the caller.
            On Error GoTo 0
            ' The saved number and description are raised again, so the caller sees the same code
            ' and message that the failing call produced.
            Err.Raise(errNum, , errDesc)
        End If

    End Sub

End Module
