' Creates the empty table for an order-plus-BOM list inside a Jet database file under PrdTempDir.
' Each row holds header fields, up to 80 numbered process groups, and two trailing fields. The sub
' first creates the password-protected file if it is missing. It then opens the file through an
' ADO Connection that an ADOX Catalog uses, builds the table in memory column by column, and
' appends it in one step. File path and table name go into ExpTableStru, and the catalog,
' connection and table go into Cat, CatConn and tbl, none of which are declared here.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADOX
Partial Module MfaBrarorexA
    ''' <summary>
    ''' Works in a fixed order: make sure the file exists, open it with the password, build the
    ''' Table object, then write it with Cat.Tables.Append. Nothing reaches the file until that last
    ''' append. An error raised before error resumption is switched on, such as a failed Create or
    ''' Open, goes to the caller.
    ''' </summary>
    Sub SelreliaTempPmOdrWithBomList()
        ' The path is plain concatenation with no separator added, so PrdTempDir must already end
        ' with one. For example, "C:\Tmp\" and "BOM" give "C:\Tmp\BOM.MDB", while "C:\Tmp" would
        ' give "C:\TmpBOM.MDB".
        ExpTableStru.DbsName = PrdTempDir & PMBOM & ".MDB"
        ' Fixed table name. The Tables.Append at the end collides with this name when the file
        ' already holds such a table.
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so the create branch runs only for a
        ' missing file. An existing file is reused with whatever tables and data it already holds.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' Putting Database Password in the connection string makes Create protect the new file
            ' with PSWD. Every later open of this file must pass the same password.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            ' This Catalog is used only to create the file and is released right after, before the
            ' file is opened again below.
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog
        ' A new Connection is made on each call and kept in CatConn, which the catalog then uses
        ' as its active connection.
        CatConn = New Connection
        ' The file is opened with the same password it was created with. A file protected by a
        ' different password fails here, and because error resumption is not yet on, that error
        ' goes to the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection makes Tables.Append below write into this
        ' particular file.
        Cat.ActiveConnection = CatConn
        ' From here on, each failing statement is skipped and execution continues with the next
        ' one. A rejected column, index or table append therefore does not stop the sub, and it
        ' returns normally.
        On Error Resume Next
        ' The Table lives only in memory until it is appended to the catalog; columns and indexes
        ' are collected on it first.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            ' The name is taken from ExpTableStru, set above, so the file and table recorded there
            ' are the ones written here.
            .Name = ExpTableStru.TblName
            ' The third argument of Columns.Append is the defined size. For adVarWChar it is the
            ' largest number of characters the text column accepts, here 14.
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 8) ''採購含扺扣後使用量
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1) '型態
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1) '料件來源A自備,B廠商提供
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)'PO#
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)'成品代號
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30) ' 品名
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5) '單位
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            '製程起
            .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P31AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P32AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P33AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P34AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P35AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P36AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P37AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P38AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P39AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P40AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P41NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P41NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P41AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P42NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P42NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P42AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P43NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P43NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P43AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P44NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P44NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P44AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P45NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P45NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P45AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P46NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P46NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P46AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P47NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P47NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P47AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P48NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P48NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P48AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P49NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P49NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P49AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P50NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P50NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P50AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P51NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P51NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P51AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P52NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P52NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P52AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P53NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P53NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P53AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P54NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P54NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P54AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P55NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P55NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P55AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P56NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P56NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P56AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P57NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P57NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P57AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P58NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P58NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P58AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P59NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P59NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P59AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P60NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P60NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P60AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P61NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P61NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P61AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P62NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P62NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P62AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P63NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P63NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P63AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P64NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P64NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P64AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P65NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P65NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P65AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P66NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P66NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P66AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P67NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P67NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P67AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P68NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P68NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P68AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P69NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P69NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P69AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P70NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P70NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P70AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P71NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P71NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P71AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P72NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P72NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P72AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P73NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P73NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P73AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P74NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P74NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P74AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P75NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P75NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P75AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P76NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P76NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P76AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P77NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P77NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P77AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P78NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P78NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P78AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P79NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P79NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P79AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            .Columns.Append("P80NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P80NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P80AQ", ADOX.DataTypeEnum.adDouble, 6) '含損耗後製程使用量
            ' TITEM and TQTY come after all process groups, at zero-based positions 250 and 251.
            ' Any code that reads columns by position rather than by name depends on this order.
            .Columns.Append("TITEM", ADOX.DataTypeEnum.adDouble, 4) ''項次
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 5)
            ' This loop runs after every column has been appended, so Count is 252 and columns 0
            ' to 251 are all marked nullable. A column appended after the loop would keep the
            ' default attributes. Nullable columns let a row be saved with its unused process
            ' groups left empty.
            For x As Integer = 0 To tbl.Columns.Count - 1 Step 1
                .Columns.Item(x).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each call creates an index with the same name as the single column it covers; all
            ' three columns were appended above, which Indexes.Append needs. The Unique property
            ' is not set, so the ADOX default of a non-unique index applies and repeated values
            ' are allowed.
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("PRODR", "PRODR")
        End With


        ' This one append writes the table, its 252 columns and three indexes into the file. If
        ' the file already holds a table of this name, the append fails. Under error resumption
        ' that failure is skipped and the existing table stays as it was, so column changes made
        ' above do not reach an existing file until that table or file is removed.
        Cat.Tables.Append(tbl)
        Cat = Nothing
        ' A statement that succeeds does not clear Err under resumption. Err.Number holds the
        ' number of the most recent error raised since resumption was switched on, or 0 if there
        ' was none. This test therefore reflects whichever statement failed last, which is not
        ' necessarily the table append.
        If Err.Number = -2147217857 Then
        Else
        End If
    End Sub

End Module
