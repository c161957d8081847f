' Makes sure two password-protected Jet databases under ProdDir exist and hold their expected
' tables, creating the schema through ADOX and, for A000, upgrading an older table in place. Each
' sub follows the same path: create the .MDB file with ADOX.Catalog.Create when Dir finds no file,
' open it with an ADODB connection bound to a catalog, build a table definition in memory and try
' to append it. Error handling switches to resume-next before the append, so the outcome is read
' afterwards from Err.Number. The module-level strConn, Cat, CatConn and tbl are reused by both
' subs, and each sub closes and clears them before it returns.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module MfaBom
    ''' <summary>
    ''' Ensures EXCHANGE.MDB exists and tries to add an EXCHANGE table holding eight fixed currency
    ''' slots in one row.
    ''' </summary>
    Public Sub DolarExchange()
        ' Dir returns an empty string when no file matches, so the file is created only on first
        ' run; an existing file is never recreated or overwritten.
        If Trim(Dir(ProdDir & "EXCHANGE.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "EXCHANGE.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection; closing it here frees the file
            ' before the separate connection below opens it again.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "EXCHANGE.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must be supplied again because the file was created with it; the connection
        ' is then handed to the catalog so table changes go to this file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & "EXCHANGE.MDB;Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        Cat.ActiveConnection = CatConn
        ' From here on any failing statement is skipped silently, so the append result is checked
        ' only through Err.Number after it.
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "EXCHANGE"
            ' Type 202 is adVarWChar, 5 is adDouble and 7 is adDate. The DLR, NAME, RMB, NTD and
            ' UPDATEDTE group repeats for slots 1 to 8, so a ninth slot needs another group of
            ' five appends.
            .Columns.Append("DLR1", 202, 3)
            .Columns.Append("NAME1", 202, 6)
            .Columns.Append("RMB1", 5, 10)
            .Columns.Append("NTD1", 5, 10)
            .Columns.Append("UPDATEDTE1", 7, 10)
            .Columns.Append("DLR2", 202, 3)
            .Columns.Append("NAME2", 202, 6)
            .Columns.Append("RMB2", 5, 10)
            .Columns.Append("NTD2", 5, 10)
            .Columns.Append("UPDATEDTE2", 7, 10)
            .Columns.Append("DLR3", 202, 3)
            .Columns.Append("NAME3", 202, 6)
            .Columns.Append("RMB3", 5, 10)
            .Columns.Append("NTD3", 5, 10)
            .Columns.Append("UPDATEDTE3", 7, 10)
            .Columns.Append("DLR4", 202, 3)
            .Columns.Append("NAME4", 202, 6)
            .Columns.Append("RMB4", 5, 10)
            .Columns.Append("NTD4", 5, 10)
            .Columns.Append("UPDATEDTE4", 7, 10)
            .Columns.Append("DLR5", 202, 3)
            .Columns.Append("NAME5", 202, 6)
            .Columns.Append("RMB5", 5, 10)
            .Columns.Append("NTD5", 5, 10)
            .Columns.Append("UPDATEDTE5", 7, 10)
            .Columns.Append("DLR6", 202, 3)
            .Columns.Append("NAME6", 202, 6)
            .Columns.Append("RMB6", 5, 10)
            .Columns.Append("NTD6", 5, 10)
            .Columns.Append("UPDATEDTE6", 7, 10)
            .Columns.Append("DLR7", 202, 3)
            .Columns.Append("NAME7", 202, 6)
            .Columns.Append("RMB7", 5, 10)
            .Columns.Append("NTD7", 5, 10)
            .Columns.Append("UPDATEDTE7", 7, 10)
            .Columns.Append("DLR8", 202, 3)
            .Columns.Append("NAME8", 202, 6)
            .Columns.Append("RMB8", 5, 10)
            .Columns.Append("NTD8", 5, 10)
            .Columns.Append("UPDATEDTE8", 7, 10)
            Dim Ai As Integer
            ' Marks every column appended above as nullable, so a row may leave any slot empty; it
            ' has to run before the table is appended to the catalog.
            For Ai = 0 To .Columns.Count - 1
                .Columns(Ai).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        Cat.Tables.Append(tbl)
        ' When the append fails with this error number, nothing is changed in the file. Both
        ' branches release the same objects, so an existing EXCHANGE table is left exactly as it
        ' is.
        If Err.Number = -2147217857 Then
            tbl = Nothing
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

    ''' <summary>
    ''' Ensures A000.MDB exists with an A000 table, and upgrades an existing A000 table by adding
    ''' missing column groups and optionally rebuilding its indexes.
    ''' </summary>
    Public Sub AdoA000()
        If Trim(Dir(ProdDir & "A000.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "A000.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' DbsName is module-level and is set before the open below, which builds its connection
        ' string from it.
        DbsName = ProdDir & "A000.MDB"
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "A000.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        Cat.ActiveConnection = CatConn
        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "A000"
            ' A new table already gets PRODES2 to PRODES10 and CHO1. The upgrade
            ' checks below look for their marker columns only in an existing table.
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("OURNB2", 202, 22)
            .Columns.Append("PRONBR", 202, 22)
            .Columns.Append("PROMDL", 202, 15)
            .Columns.Append("PRODES", 202, 30)
            .Columns.Append("PRODES2", 202, 30)
            .Columns.Append("PRODES3", 202, 30)
            .Columns.Append("PROTYPE", 202, 2)
            .Columns.Append("BRAND", 202, 15)
            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("YEA", 202, 15)
            .Columns.Append("DES1", 202, 30)
            .Columns.Append("DES2", 202, 30)
            .Columns.Append("DES3", 202, 30)
            .Columns.Append("DES4", 202, 30)
            .Columns.Append("DES5", 202, 30)
            .Columns.Append("DES6", 202, 30)
            .Columns.Append("DES7", 202, 30)
            .Columns.Append("DES8", 202, 30)
            .Columns.Append("DES9", 202, 30)
            .Columns.Append("DES10", 202, 30)
            .Columns.Append("BOMCHK", 202, 1)
            .Columns.Append("AORB", 202, 1)
            .Columns.Append("MRP", 202, 1)
            .Columns.Append("GRDA", 202, 1)
            .Columns.Append("GRDB", 202, 1)
            .Columns.Append("GRDC", 202, 1)
            .Columns.Append("GRDD", 202, 1)
            .Columns.Append("GRDE", 202, 1)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("PUNIT", 202, 5)
            .Columns.Append("FCTYNBR", 202, 22)
            .Columns.Append("QNTY", 5, 5)
            .Columns.Append("PACK", 5, 6)
            .Columns.Append("NW", 5, 6)
            .Columns.Append("GW", 5, 6)
            .Columns.Append("QPRC", 5, 10)
            .Columns.Append("QDTE", 7, 10)
            .Columns.Append("HIPRC", 5, 10)
            .Columns.Append("HDTE", 7, 10)
            .Columns.Append("BSTPRC", 5, 10)
            .Columns.Append("LDTE", 7, 10)
            .Columns.Append("NOWPRC", 5, 10)
            .Columns.Append("PDTE", 7, 10)
            .Columns.Append("MEA", 5, 7)
            .Columns.Append("CST", 5, 10)
            .Columns.Append("RPRC", 5, 10)
            .Columns.Append("BPRC", 5, 10)
            .Columns.Append("BCST", 5, 10)
            .Columns.Append("BDTE", 7, 10)
            .Columns.Append("CPRC", 5, 10)
            .Columns.Append("CCST", 5, 10)
            .Columns.Append("CDTE", 7, 10)
            .Columns.Append("DPRC", 5, 10)
            .Columns.Append("DCST", 5, 10)
            .Columns.Append("DDTE", 7, 10)
            .Columns.Append("EPRC", 5, 10)
            .Columns.Append("ECST", 5, 10)
            .Columns.Append("EDTE", 7, 10)
            .Columns.Append("PRODES4", 202, 30)
            .Columns.Append("PRODES5", 202, 30)
            .Columns.Append("PRODES6", 202, 30)
            .Columns.Append("PRODES7", 202, 30)
            .Columns.Append("PRODES8", 202, 30)
            .Columns.Append("PRODES9", 202, 30)
            .Columns.Append("PRODES10", 202, 30)
            .Columns.Append("CHO1", 202, 1)
            Dim Ai As Integer
            For Ai = 0 To .Columns.Count - 1
                .Columns(Ai).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each of the five indexes covers the single column of the same name; the same five
            ' are recreated in the rebuild branch further down.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
            .Indexes.Append("OURNB2", "OURNB2")
            .Indexes.Append("PRONBR", "PRONBR")
        End With
        Cat.Tables.Append(tbl)
        ' This branch is the existing-table path: the in-memory definition is dropped, and the
        ' live table in the catalog is inspected and altered column by column.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = "NO"
            Dim AS1 As Integer
            ' A linear scan over the live columns sets AA1 to HAVE when CHO1 is found; CHO1 is the
            ' marker for the first upgrade step.
            For AS1 = 0 To Cat.Tables("A000").Columns.Count - 1
                If Cat.Tables("A000").Columns(AS1).Name = "CHO1" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 = "NO" Then
                ' Adding CHO1 and dropping RMK02 to RMK05 form one step. If an RMK column is
                ' already missing, its delete fails silently under resume-next and the next line
                ' still runs.
                Cat.Tables("A000").Columns.Append("CHO1", 202, 1)
                Cat.Tables("A000").Columns("CHO1").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Delete("RMK02")
                Cat.Tables("A000").Columns.Delete("RMK03")
                Cat.Tables("A000").Columns.Delete("RMK04")
                Cat.Tables("A000").Columns.Delete("RMK05")
            End If
            ' AA1 and BB1 are string flags shared at module level, so they are cleared before
            ' reuse to keep an earlier HAVE from carrying into the next check.
            AA1 = ""
            BB1 = ""
            Dim BS1 As Integer
            For BS1 = 0 To Cat.Tables("A000").Columns.Count - 1
                If Cat.Tables("A000").Columns(BS1).Name = "PRODES2" Then
                    BB1 = "HAVE"
                End If
            Next
            ' Each upgrade group is checked on its own marker. For example, a table with CHO1,
            ' PRODES2 and PRODES3 but no PRODES4 skips these appends and the CHO1 step, and only
            ' PRODES4 to PRODES10 are added below.
            If BB1 <> "HAVE" Then
                Cat.Tables("A000").Columns.Append("PRODES2", 202, 30)
                Cat.Tables("A000").Columns("PRODES2").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES3", 202, 30)
                Cat.Tables("A000").Columns("PRODES3").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            BB1 = ""
            BB1 = ""
            ' PRODES4 is the marker for the last group; finding it means PRODES4 through PRODES10
            ' are taken to be present.
            For CS1 As Integer = 0 To Cat.Tables("A000").Columns.Count - 1
                If Cat.Tables("A000").Columns(CS1).Name = "PRODES4" Then
                    BB1 = "HAVE"
                End If
            Next
            If BB1 <> "HAVE" Then
                Cat.Tables("A000").Columns.Append("PRODES4", 202, 30)
                Cat.Tables("A000").Columns("PRODES4").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES5", 202, 30)
                Cat.Tables("A000").Columns("PRODES5").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES6", 202, 30)
                Cat.Tables("A000").Columns("PRODES6").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES7", 202, 30)
                Cat.Tables("A000").Columns("PRODES7").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES8", 202, 30)
                Cat.Tables("A000").Columns("PRODES8").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES9", 202, 30)
                Cat.Tables("A000").Columns("PRODES9").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("A000").Columns.Append("PRODES10", 202, 30)
                Cat.Tables("A000").Columns("PRODES10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            BB1 = ""

            ' When MTN is Y, the five indexes are dropped and appended again. A delete of an index
            ' that does not exist is skipped under resume-next, and the append that follows still
            ' creates it.
            If MTN = "Y" Then
                tbl = Nothing

                Cat.Tables("A000").Indexes.Delete("NBR")
                Cat.Tables("A000").Indexes.Delete("OURNBR")
                Cat.Tables("A000").Indexes.Delete("FCTYNBR")
                Cat.Tables("A000").Indexes.Delete("OURNB2")
                Cat.Tables("A000").Indexes.Delete("PRONBR")
                Cat.Tables("A000").Indexes.Append("NBR", "NBR")
                Cat.Tables("A000").Indexes.Append("OURNBR", "OURNBR")
                Cat.Tables("A000").Indexes.Append("FCTYNBR", "FCTYNBR")
                Cat.Tables("A000").Indexes.Append("OURNB2", "OURNB2")
                Cat.Tables("A000").Indexes.Append("PRONBR", "PRONBR")
            End If
            ' The connection is closed only after all the upgrade and index changes, because they
            ' all go through this connection.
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
