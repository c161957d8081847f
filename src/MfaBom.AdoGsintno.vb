' Makes sure the Jet database GSINTNO.MDB exists in the folder held by OFctyDir and that it holds
' a table named GSINTNO with the column and index layout defined here. A missing file is first
' created with the password in PSWD. A password-protected ADODB connection is then opened and
' bound to an ADOX catalog, and the whole table definition is built in memory and appended in one
' call. An existing table is recognised from the append's error code and left as it is, so columns
' added to this definition later never reach a database whose table already exists. The routine
' works through module-level variables (strConn, Cat, CatConn, tbl) shared with the rest of
' MfaBom, and it closes and releases the catalog objects once the append has succeeded or failed.
Imports System.Data.OleDb
Imports ADOX
Imports ADODB
Imports System.IO

Partial Module MfaBom
    ''' <summary>
    ''' The routine can be called any number of times: on a database that already has the table it
    ''' only opens and closes a connection. Errors raised before the On Error statement, such as a
    ''' wrong password or an unreachable folder when opening the connection, reach the caller
    ''' directly before any table work starts.
    ''' </summary>
    Public Sub AdoGsintno()
        ' Dir returns an empty string when no file matches, so this branch runs only when the
        ' database file is absent. OFctyDir is joined to the file name with no separator added, so
        ' it must already end with one: a folder value ending in a backslash gives that folder
        ' plus GSINTNO.MDB, while one without it names a file beside the folder.
        If Trim(Dir(OFctyDir & "GSINTNO.MDB")) = "" Then
            ' The password in this string becomes the database password of the new file, which is
            ' why the connection opened below must supply the same PSWD.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OFctyDir & "GSINTNO.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Create writes an empty Jet database with no tables, so for a new file the append
            ' further down always builds GSINTNO.
            Cat.Create(strConn)
            ' The creating catalog is dropped here, and a fresh catalog and an explicit connection
            ' are set up below for both the new-file and the existing-file case.
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OFctyDir & "GSINTNO.MDB;"
        Cat = New Catalog
        ' An explicit ADODB connection is opened rather than a string passed to ActiveConnection,
        ' so the routine holds a handle it can close itself after the append.
        CatConn = New Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & OFctyDir & "GSINTNO.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection is what lets Cat.Tables.Append write to this
        ' file.
        Cat.ActiveConnection = CatConn
        ' From here on no error stops the routine. The append below relies on this, because it
        ' fails when the table already exists and that code is then read from Err.Number. Any
        ' other failure of the append is raised again once the connection has been closed.
        On Error Resume Next
        ' The table is assembled in memory only, and nothing reaches the database until
        ' Cat.Tables.Append, so an existing file is untouched by these lines.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = "GSINTNO"
            ' Column order in the created table follows the order of these Append calls. For
            ' adVarWChar columns the third argument is the maximum number of characters stored, so
            ' MK holds at most 5.
            .Columns.Append("MK", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MATCOD", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FELCOD", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYCOD", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AXOLD", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN1", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN3", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN4", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN5", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("INTN6", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("HSCS1", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("HSCS2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("HSCS3", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("ABRE", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("BOMCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GRDA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GRDB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GRDC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GRDD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("GRDE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SMP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SPP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("DVP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("DVPDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CMPDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("JBPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JB1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JB2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JB3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JB4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JB5", ADOX.DataTypeEnum.adDouble, 10)
            ' From here to EPRCSTB the same seven columns repeat five times, first unprefixed and
            ' then with the prefixes B, C, D and E: three doubles followed by text columns of 1,
            ' 15, 6 and 6 characters.
            .Columns.Append("STDC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKNME", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRCSTA", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRCSTB", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("BSTDC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BUPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BLPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BCHKNME", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("BPRCSTA", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("BPRCSTB", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("CSTDC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CUPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CLPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CCHKNME", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("CPRCSTA", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("CPRCSTB", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("DSTDC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DUPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DLPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DCHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("DCHKNME", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DPRCSTA", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("DPRCSTB", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("ESTDC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("EUPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ELPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ECHK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ECHKNME", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("EPRCSTA", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("EPRCSTB", ADOX.DataTypeEnum.adVarWChar, 6)
            ' HODUP/HODR, PODUP/PODR and LODUP/LODR each pair a double with a 14-character text
            ' column.
            .Columns.Append("HODUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PODUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("LODUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TODQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("YODQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("KINDS", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15) '16/06/16
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30) '16/06/16
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2) '16/06/16
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15) '20/12/16
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15) '20/12/16
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15) '20/12/16
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15) '20/12/16
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30) '16/06/19
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30) '16/06/19
            .Columns.Append("SDS1", ADOX.DataTypeEnum.adVarWChar, 30) '20/08/12
            .Columns.Append("SDS2", ADOX.DataTypeEnum.adVarWChar, 30) '20/08/12
            .Columns.Append("SDS3", ADOX.DataTypeEnum.adVarWChar, 30) '20/08/12
            .Columns.Append("SDS4", ADOX.DataTypeEnum.adVarWChar, 30) '20/08/12
            .Columns.Append("SDS5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDS6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDS7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDS8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDS9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDS10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("QPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("HIPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BSTPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NOWPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("P01PRC", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("P02PRC", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("HAVE", ADOX.DataTypeEnum.adVarWChar, 1)
            ' From COST1 to EGRD five parallel groups of eight columns follow, numbered 1 to 5 and
            ' lettered A to E: a cost double, an 8-character FCTY code, a 22-character number,
            ' four doubles and a 2-character grade.
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("APACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("ANW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("AGW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("AGRD", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("BPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("BNW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("BGW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("BGRD", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CNW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CGW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CGRD", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DNW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DGW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DGRD", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("EQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("EPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("ENW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("EGW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("EGRD", ADOX.DataTypeEnum.adVarWChar, 2)
            ' tbl.Columns.Count is 163 here, one for each Append call above, so the loop visits
            ' indexes 0 to 162. Assigning Attributes sets each column's flags to adColNullable
            ' alone, which lets an inserted row leave any of the 163 fields empty.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' Each Indexes.Append here names the index and the single column it covers and passes
            ' no unique flag, so duplicate values stay allowed in every indexed column. Nine
            ' indexes reuse their column's name, while GASPRD covers PR and GASDSC covers DES1.
            ' Index names must differ from one another within the table.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("AXNBR", "AXNBR")
            .Indexes.Append("INTN1", "INTN1")
            .Indexes.Append("INTN2", "INTN2")
            .Indexes.Append("INTN3", "INTN3")
            .Indexes.Append("INTN4", "INTN4")
            .Indexes.Append("INTN5", "INTN5")
            .Indexes.Append("GASPRD", "PR")
            .Indexes.Append("GASDSC", "DES1")
        End With
        ' Earlier statements in the With block also run under Resume Next, so a failure there
        ' would still be held in Err. Clearing it makes the test below see only the outcome of the
        ' append.
        Err.Clear()
        ' Appending creates the table with all its columns and indexes in the database file in a
        ' single step.
        Cat.Tables.Append(tbl)
        ' In this case the existing table keeps its current columns and indexes, and none of the
        ' definition above is compared with it or added to it.
        If Err.Number = -2147217857 Then 'TABLE 已經存在
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The number and description are copied before the cleanup because a failure in Close
            ' or in the releases, swallowed by Resume Next, would overwrite Err.
            Dim appendErr As Integer = Err.Number
            Dim appendDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Zero means the append succeeded, and the routine ends quietly with the new table in
            ' place.
            If appendErr <> 0 Then
                ' Resume Next must be switched off first, otherwise the raise below would be
                ' suppressed and the caller would never see it.
                On Error GoTo 0
                ' The caller receives the append's original code and text, with the connection
                ' already closed and the catalog objects released.
                Err.Raise(appendErr, , appendDesc)
            End If
        End If
    End Sub


End Module
