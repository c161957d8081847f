' Builds an Access database file holding one wide bill-of-materials table, using ADOX over the Jet
' OLE DB provider. AllMakeBomFile creates the .MDB under ProdDir if it is absent, then reopens it
' with the PSWD password. It appends a table named after the file, with eleven header columns,
' thirty repeated six-column part groups and two trailing totals. All work goes through
' module-level state (Mdb, strConn, Cat, CatConn, tbl), so ProdDir, PSWD and MakeBomFile must be
' set before the call. On return Cat, CatConn and tbl are Nothing, while Mdb and strConn keep the
' values assigned here.
Partial Module MfaBom

    Public Sub AllMakeBomFile()

        ' Mdb serves as both the file's base name and the table's name. For example, if
        ' MakeBomFile holds "X", the file is ProdDir & "X.MDB" and the table is "X". ProdDir is
        ' joined without a separator, so it must already end with one.
        Mdb = MakeBomFile
        ' Dir returns an empty string when no file matches, so the database is created only on the
        ' first run. Later calls reuse the existing file and go straight to defining the table.
        If Trim$(Dir(ProdDir & Mdb & ".MDB")) = "" Then
            ' The password in this create string becomes the database password of the new file.
            ' That is why every later open must pass the same PSWD value.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open on the new file. Closing it here,
            ' before the file is reopened below, releases that connection.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' strConn is reassigned without the password, but this procedure never opens it. The
        ' actual connection on the next lines is built from its own string that includes PSWD.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' This must succeed: it runs before On Error Resume Next, so a wrong password or a missing
        ' file raises straight to the caller.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to this open connection is what lets Tables.Append below write the
        ' definition into the file.
        Cat.ActiveConnection = CatConn

        ' From here on, failures are suppressed rather than raised. Any column or index definition
        ' that fails is silently skipped, and Err.Clear further down discards it before the append
        ' is checked.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before adding columns ties the new columns to the Jet
            ' provider. The provider-specific Attributes assignment in the loop below depends on
            ' that link.
            .ParentCatalog = Cat
            .Name = Mdb
            ' The first eleven columns describe the made item itself. Text lengths are given in
            ' characters, and the double columns hold the numeric step and cost.
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRODES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BOMCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PRD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAKESTEP", ADOX.DataTypeEnum.adDouble, 3)
            .Columns.Append("TCST", ADOX.DataTypeEnum.adDouble, 10)
            ' Each group from P01 to P30 repeats the same six columns in the same order: NBR and
            ' NME at 22 and 30 characters, AQ and CST as doubles, and UNO and LNO at 22
            ' characters. A row therefore carries at most thirty component lines, and code reading
            ' or writing them must use these exact two-digit prefixes.
            .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P01AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P01CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P01UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P01LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P02AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P02CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P02UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P02LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P03AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P03CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P03UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P03LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P04AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P04CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P04UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P04LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P05AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P05CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P05UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P05LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P06AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P06CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P06UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P06LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P07AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P07CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P07UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P07LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P08AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P08CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P08UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P08LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P09AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P09CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P09UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P09LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P10AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P10CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P10UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P10LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P11AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P11CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P11UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P11LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P12AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P12CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P12UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P12LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P13AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P13CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P13UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P13LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P14AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P14CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P14UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P14LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P15AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P15CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P15UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P15LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P16AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P16CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P16UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P16LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P17AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P17CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P17UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P17LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P18AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P18CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P18UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P18LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P19AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P19CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P19UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P19LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P20AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P20CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P20UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P20LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P21AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P21CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P21UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P21LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P22AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P22CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P22UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P22LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P23AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P23CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P23UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P23LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P24AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P24CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P24UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P24LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P25AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P25CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P25UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P25LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P26AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P26CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P26UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P26LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P27AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P27CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P27UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P27LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P28AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P28CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P28UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P28LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P29AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P29CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P29UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P29LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("P30AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("P30CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("P30UNO", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("P30LNO", ADOX.DataTypeEnum.adVarWChar, 22)
            ' TITEM and TQTY come last, after all thirty groups. With them the table totals 11 +
            ' 30 × 6 + 2 = 193 columns.
            .Columns.Append("TITEM", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 5)
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index takes the same name as the column it covers. Neither index is marked
            ' unique or primary here, so several rows may share a GMAKENBR or MATNBR value.
            .Indexes.Append("GMAKENBR", "GMAKENBR")
            .Indexes.Append("MATNBR", "MATNBR")
        End With
        ' This clears anything left in Err by the definition steps above. Otherwise a suppressed
        ' column error would be mistaken for a failure of the append on the next line.
        Err.Clear()
        ' Only at this point is the table physically created in the file. Everything before this
        ' only built an in-memory definition.
        Cat.Tables.Append(tbl)
        ' Only this error code leads to the early exit. Any other error falls through to the same
        ' cleanup below and is then raised.
        If Err.Number = -2147217857 Then
            ' Before leaving early, the table, connection and catalog are released in the same
            ' order as on the normal path. The sub then returns to the caller with no error
            ' raised.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If
        tbl = Nothing
        ' The error number and message are copied before CatConn.Close runs. A failing Close under
        ' Resume Next would overwrite Err, and the error raised below must be the one from the
        ' append.
        Dim AppendErr As Integer = Err.Number
        Dim AppendDesc As String = Err.Description
        ' Closing the connection happens whether or not the append failed. That way the file is
        ' not left held open when an error is passed to the caller.
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        If AppendErr <> 0 Then
            ' Resume Next has to be switched off first. Otherwise the Err.Raise on the next line
            ' would itself be suppressed and the caller would never see the failure.
            On Error GoTo 0
            ' The raised error keeps the original number and description from the append, with no
            ' source given. A caller's handler therefore sees the same Err.Number the append
            ' produced.
            Err.Raise(AppendErr, , AppendDesc)
        End If

    End Sub

End Module
