' Creates a password-protected Jet .MDB file if it is missing, then defines one wide table inside
' it with the same name as the file. AllBomFile uses an ADOX Catalog to create the empty database
' and releases that catalog's connection. It then opens its own ADODB connection and builds the
' table definition fully in memory: it adds the columns, marks each one nullable and adds three
' indexes. It appends the table to the catalog only after all of that. From the moment the
' connection is open, failures are suppressed rather than raised. At the end the table, connection
' and catalog are released whatever Err.Number holds. BomFile, ProdDir and PSWD must be set before
' the call.
Imports System.Data.OleDb
Imports ADOX
Partial Module MfaBom

    ''' <summary>
    ''' Leaves the file on disk and no connection open. Calling it again on an existing file skips
    ''' creation and tries to append the table once more, and any failure is absorbed by the error
    ''' handling.
    ''' </summary>
    Sub AllBomFile()
        'BOM ________________________________________________________________________________________________________________________
        Mdb = BomFile
        ' Dir returns an empty string when no file matches the path, so creation runs only for a
        ' missing file. An existing file is reused as it stands, whatever tables it already holds.
        If Trim(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            ' The password in the string given to Catalog.Create becomes the new database's
            ' password, and the same PSWD must be supplied when the file is opened again below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                 "Data Source=" & ProdDir & Mdb & ".MDB;" &
                 "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Creates the empty database file and leaves the catalog holding an open connection to
            ' it.
            Cat.Create(strConn)
            ' Closes the creating catalog's connection and releases the catalog before the file is
            ' opened again below with its own connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                    "Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New Catalog
        ' The connection is kept in its own variable so it can be closed explicitly at the end,
        ' independently of the catalog that uses it.
        CatConn = New ADODB.Connection
        ' The user ID and password arguments are empty, so access rests on the database password
        ' in the string. adConnectUnspecified opens the connection synchronously, so it is ready
        ' before the catalog is pointed at it.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" &
            "data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        ' Must be set before Cat.Tables.Append, which writes the new table through this
        ' connection.
        Cat.ActiveConnection = CatConn
        ' Only failures from here on are suppressed. A failing Catalog.Create or Connection.Open
        ' above still raises to the caller. After this line a failing column, index or table
        ' append is skipped and execution continues, so the missing item goes unnoticed unless Err
        ' is checked.
        On Error Resume Next
        ' Nothing reaches the file while the table is being defined; every column and index exists
        ' only in this object until Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            ' Linking the table to the catalog before adding columns lets the column definitions
            ' use the Jet provider's properties while they are still unattached.
            .ParentCatalog = Cat
            .Name = Mdb
            ' Sixteen leading columns come first. adVarWChar columns are variable-length text
            ' whose size argument is the maximum length in characters, and the adDouble columns
            ' hold floating-point numbers. The first three 22-character columns here are the ones
            ' indexed further down.
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRODES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BOMCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PRD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("JBPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TCST", ADOX.DataTypeEnum.adDouble, 10)
            ' Forty repeated groups follow, P01 through P40, each with five columns in the same
            ' order, types and sizes. That is two 22-character text columns, one 30-character text
            ' column, then two adDouble columns. Adding or removing a group changes the column
            ' count that the nullable loop below reads from Columns.Count.
            .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P01CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P02CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P03CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P04CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P05CST", ADOX.DataTypeEnum.adDouble, 10)

            ' The blank lines only split the groups into blocks of five for reading; the order of
            ' Append calls alone fixes the column order in the table.
            .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P06CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P07CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P08CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P09CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P10CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P11CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P12CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P13CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P14CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P15CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P16CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P17CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P18CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P19CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P20CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P21CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P22CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P23CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P24CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P25CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P26CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P27CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P28CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P29CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P30CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P31GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P31AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P31CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P32GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P32AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P32CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P33GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P33AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P33CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P34GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P34AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P34CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P35GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P35AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P35CST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P36GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P36AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P36CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P37GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P37AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P37CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P38GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P38AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P38CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P39GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P39AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P39CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P40GPN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P40AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P40CST", ADOX.DataTypeEnum.adDouble, 10)

            ' These two adDouble columns bring the total to 16 + 40 × 5 + 2 = 218, so the loop
            ' below walks indices 0 to 217.
            .Columns.Append("TITEM", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 5)
            ' Columns appended through ADOX to a Jet table are required unless marked otherwise.
            ' Each column is therefore set to adColNullable so a row can be inserted with only
            ' some fields filled. This must run before Cat.Tables.Append, while the columns are
            ' still unattached definitions. The loop bound is taken from Columns.Count when the
            ' loop starts, so any column added above is covered.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each call creates an index named after its single column. No Unique or PrimaryKey
            ' flag is set, so duplicate values are allowed and the table gets no primary key.
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("NBR", "NBR")
        End With
        ' The one step that writes the table to the file. If a table with this name already
        ' exists, for example on a second run against the same file, the append fails and the
        ' failure is left in Err instead of being raised.
        Cat.Tables.Append(tbl)
        ' Err.Number holds the most recent error raised since On Error Resume Next. It may come
        ' from an earlier column or index append rather than from Tables.Append, and it is 0 when
        ' nothing failed.
        Select Case Err.Number
            ' Both branches carry out the same release steps, so whatever Err.Number holds, the
            ' table definition, the connection and the catalog are all released.
            Case -2147217857
                tbl = Nothing
                ' Closing CatConn ends the catalog's connection to the file. Clearing the
                ' references afterwards means the next call builds fresh Catalog, Connection and
                ' Table objects.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Case Else
                ' Reached on success and on any error other than the one tested above. The error
                ' is neither reported nor raised to the caller, so a failed table creation ends
                ' the procedure silently.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
        End Select
    End Sub
End Module
