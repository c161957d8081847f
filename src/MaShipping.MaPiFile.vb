' Builds a per-PI Access (Jet) database of shipping requirement data and fills it from a shared
' group database. MaPiFile derives the file and table names from ExpTableStru.PINO. If the .MDB is
' absent, it creates it and defines TABLE1 with a fixed column layout and five indexes. If the
' file exists, it renames a PINO-named table to TABLE1 and restores indexes when none exist.
' Unless table creation fails with one specific error code, control then passes to MaPi2ToPi2,
' which copies the PINO table from PIGROUP.MDB into TABLE1, but only while TABLE1 is empty. State
' is shared through module-level variables (Cat, CatConn, tbl, strConn) and the ExpTableStru
' structure, whose DbsName must be set by MaPiFile before MaPi2ToPi2 runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Module MaShipping
	
    '製作出貨需求單檔案
    Public Sub MaPiFile()
        ' The group database keeps one table per PI, named by the PI number, while the per-PI file
        ' stores its rows in TABLE1. For PINO X1, the source is the X1 table in MaShipDir &
        ' "PIGROUP.MDB" and the target is TABLE1 in MaPiDir & "X1.MDB".
        ExpTableStru.DbsName = MaShipDir & "PIGROUP.MDB"
        ExpTableStru.DbsNameA = MaPiDir & ExpTableStru.PINO & ".MDB"
        ExpTableStru.TblName = ExpTableStru.PINO
        ExpTableStru.TblNameA = "TABLE1"
        ' Dir returns an empty string when no file matches, so this branch runs only for a missing
        ' per-PI file. Catalog.Create writes a new empty database protected with PSWD, and every
        ' later connection to it must supply the same password.
        If VB.Trim(Dir(ExpTableStru.DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing

            '---- 2014/10/2 add
            ExpTableStru.HaveMdb = "N"
        Else           '---- 2014/10/2 add
            ' HaveMdb records whether the file existed before this call: N leads to table creation
            ' below, Y to the handling of an existing file.
            ExpTableStru.HaveMdb = "Y"
        End If

        If ExpTableStru.HaveMdb = "N" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";"

            Cat = New ADOX.Catalog

            ' The catalog works through this explicit connection, which carries the database
            ' password the file was created with.
            CatConn = New ADODB.Connection
            '--- 2013/01/18 增加password
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")

            Cat.ActiveConnection = CatConn

            ' From here to the end of the procedure, errors no longer raise. Execution continues
            ' with the next statement and Err keeps the last error, which the check after
            ' Cat.Tables.Append inspects.
            On Error Resume Next

            ' Columns are appended in a fixed order that MaPi2ToPi2 depends on, because it copies
            ' values by field position: the nth column here receives the nth field of the group
            ' table's row. New columns belong at the end, as the later additions below are, so
            ' existing positions do not shift.
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat
                .Name = ExpTableStru.TblNameA
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CBCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("CODEMDL", ADOX.DataTypeEnum.adVarWChar, 15)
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

                '--- 2007/8/16 ADD
                .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)

                .Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)

                .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("BTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("BTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("OTL1", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("OTL2", ADOX.DataTypeEnum.adVarWChar, 90)
                .Columns.Append("CCDE", ADOX.DataTypeEnum.adVarWChar, 17)
                .Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)

                .Columns.Append("HSCODE", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 4)
                .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPCBC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPOTR", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UPUDR", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
                .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
                .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)

                .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
                '-----------01
                .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                '----------02
                .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                '--------03
                .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                '--------04
                .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                '-------05
                .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                '------06
                .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
                '--------07
                .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
                '-----08
                .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
                '-------09
                .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
                '----------10
                .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
                '--------11
                .Columns.Append("BQ11", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT11", ADOX.DataTypeEnum.adDate, 10)
                '--------12
                .Columns.Append("BQ12", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT12", ADOX.DataTypeEnum.adDate, 10)
                '----------13
                .Columns.Append("BQ13", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT13", ADOX.DataTypeEnum.adDate, 10)
                '----------14
                .Columns.Append("BQ14", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT14", ADOX.DataTypeEnum.adDate, 10)
                '---------15
                .Columns.Append("BQ15", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT15", ADOX.DataTypeEnum.adDate, 10)
                '-----16
                .Columns.Append("BQ16", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT16", ADOX.DataTypeEnum.adDate, 10)
                '-----17
                .Columns.Append("BQ17", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT17", ADOX.DataTypeEnum.adDate, 10)
                '-------18
                .Columns.Append("BQ18", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT18", ADOX.DataTypeEnum.adDate, 10)
                '-------19
                .Columns.Append("BQ19", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT19", ADOX.DataTypeEnum.adDate, 10)
                '-------20
                .Columns.Append("BQ20", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
                .Columns.Append("DT20", ADOX.DataTypeEnum.adDate, 10)
                ' These additions sit after the twentieth group, and OTQTY is the last column, so
                ' a new column should follow it to keep the positional copy aligned.
                .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10) '-- 2008/3/13 add
                .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14) '-- 2008/3/24 add
                .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 7) '-- 2008/5/21 add
                .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7) '--- 2009/12/12
                .Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5) '-- 20140115 增加入庫單號
                .Columns.Append("OTQTY", ADOX.DataTypeEnum.adDouble, 7) '-- 20141201
                Dim i As Integer
                ' Every appended column is marked nullable before the table is committed, so a
                ' copied row with empty values can be stored. The loop runs over indexes 0 to
                ' Count - 1, which covers each column appended above.
                For i = 0 To tbl.Columns.Count - 1
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                ' Each index takes the name of the single column it covers. None is declared
                ' unique, so duplicate values in these columns are accepted.
                .Indexes.Append("ITMREC", "ITMREC")
                .Indexes.Append("NBR", "NBR")
                .Indexes.Append("OURNBR", "OURNBR")
                .Indexes.Append("CSREC", "CSREC")
                .Indexes.Append("FCTY", "FCTY")
            End With
            ' Only this append creates the table, with its columns, attributes and indexes, in the
            ' file; before it the definition exists only in memory.
            Cat.Tables.Append(tbl)


            ' Only this one error code stops the flow, releasing the objects without copying any
            ' data. Any other outcome, success or a different error passed over by Resume Next,
            ' releases the same objects and goes on to MaPi2ToPi2.
            If Err.Number = (-2147217857) Then
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Else
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                MaPi2ToPi2()
            End If
        Else
            ' For an existing file, a catalog is opened on it with the password so its table name
            ' and indexes can be brought in line with a newly created file.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";"
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn

            ' The last table in the catalog is checked for the PI number as its name. If it
            ' matches, it is renamed to TABLE1 so that MaPi2ToPi2, which opens only TABLE1, can
            ' use it. A table already named TABLE1 is left as it is.
            AA = Cat.Tables(Cat.Tables.Count - 1).Name
            If Trim(AA) = Trim(ExpTableStru.PINO) Then
                Cat.Tables(Cat.Tables.Count - 1).Name = "TABLE1"
            End If
            ' Indexes are added only when TABLE1 has none at all, giving it the same five
            ' single-column indexes as a new file. A table with some but not all of them is left
            ' unchanged.
            BB = Cat.Tables("TABLE1").Indexes.Count
            If BB = 0 Then
                Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC")
                Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                Cat.Tables("TABLE1").Indexes.Append("CSREC", "CSREC")
                Cat.Tables("TABLE1").Indexes.Append("FCTY", "FCTY")
            End If
            ' The catalog connection is closed before MaPi2ToPi2 opens its own connection to the
            ' same file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            MaPi2ToPi2()

        End If

    End Sub


    '出貨資料轉入pi2
    Public Sub MaPi2ToPi2()
        ' Uses ExpTableStru.PINO and ExpTableStru.DbsName, which MaPiFile sets, and expects the
        ' per-PI file to contain TABLE1. The connection objects are created late-bound, which
        ' Option Strict Off permits.
        ExpTableStru.ConnChang = CreateObject("ADODB.Connection")
        ExpTableStru.RsChang = CreateObject("ADODB.Recordset")
        ' The trailing semicolon ends the Data Source part so the password setting can follow
        ' directly. For PINO X1 the string reads Data Source=<MaPiDir>X1.MDB;Jet OLEDB:Database
        ' Password=...;
        ExpTableStru.MdbChang = MaPiDir & ExpTableStru.PINO & ".MDB;"
        ExpTableStru.ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbChang & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side keyset cursor opened table-direct gives an updatable recordset whose
        ' RecordCount reflects the rows already in TABLE1. The emptiness test below relies on that
        ' count.
        ExpTableStru.RsChang.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ExpTableStru.SqlChang = "TABLE1"
        ExpTableStru.RsChang.Open(ExpTableStru.SqlChang, ExpTableStru.ConnChang, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '-----recordcount最後可能又改回
        If ExpTableStru.RsChang.RecordCount = 0 Then
            ' Copying happens only into an empty TABLE1 and only when the group database exists.
            ' As a result, a repeat call never duplicates rows, and data already in the per-PI
            ' file is never overwritten.
            If VB.Trim(Dir(ExpTableStru.DbsName)) <> "" Then
                ExpTableStru.ConnOld = CreateObject("ADODB.Connection")
                ExpTableStru.RsOld = CreateObject("ADODB.Recordset")
                ExpTableStru.MdbOld = ExpTableStru.DbsName & ";"
                ExpTableStru.ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ExpTableStru.MdbOld & "Jet OLEDB:Database Password=" & PSWD & ";")
                ExpTableStru.RsOld.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ExpTableStru.SqlOld = ExpTableStru.PINO
                ' Errors are suppressed from here to the end of the procedure, so a failure inside
                ' the copy loop or while closing does not stop it.
                On Error Resume Next
                ExpTableStru.RsOld.Open(ExpTableStru.SqlOld, ExpTableStru.ConnOld, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' When opening the PINO table fails with this specific error code, both
                ' connections are closed and the procedure ends early, leaving TABLE1 empty. Any
                ' other error falls through to the steps below.
                If Err.Number = (-2147217865) Then
                    ExpTableStru.RsOld = Nothing
                    ExpTableStru.ConnOld.Close()
                    ExpTableStru.ConnOld = Nothing
                    ExpTableStru.RsChang.Close()
                    ExpTableStru.RsChang = Nothing
                    ExpTableStru.ConnChang.Close()
                    ExpTableStru.ConnChang = Nothing
                    Exit Sub
                End If
                ' Rows are copied one at a time: AddNew starts a TABLE1 row, each field is set by
                ' ordinal Q rather than by name, and Update writes the row. With Q = 2, the
                ' source's third field lands in OURNBR, the third column MaPiFile defines, so both
                ' tables must share the same column order.
                If ExpTableStru.RsOld.RecordCount > 0 Then
                    ExpTableStru.RsOld.MoveFirst()
                    Do While ExpTableStru.RsOld.EOF = False
                        ExpTableStru.RsChang.AddNew()
                        For Q As Integer = 0 To ExpTableStru.RsOld.Fields.Count - 1
                            ExpTableStru.RsChang.Fields(Q).Value = ExpTableStru.RsOld.Fields(Q).Value
                        Next
                        ExpTableStru.RsChang.Update()
                        ExpTableStru.RsOld.MoveNext()
                    Loop
                End If
                ExpTableStru.RsOld.Close()
                ExpTableStru.RsOld = Nothing
                ExpTableStru.ConnOld.Close()
                ExpTableStru.ConnOld = Nothing
            End If
        End If
        ' The target recordset and connection are closed on every path that reaches here, whether
        ' or not any rows were copied.
        ExpTableStru.RsChang.Close()
        ExpTableStru.RsChang = Nothing
        ExpTableStru.ConnChang.Close()
        ExpTableStru.ConnChang = Nothing
    End Sub

End Module
