' Makes sure a password-protected Jet database, ALLGROUP.MDB in OperDir, exists and holds an
' AUTODATA table with the expected columns and three indexes. If the file is missing it is
' created, and then the module-level ADODB connection ConnAuto is opened and an ADOX catalog is
' bound to it. The routine first builds the whole table definition in memory and appends it. If
' that append fails with one particular error number, it instead upgrades the table already in the
' file by adding missing column groups and indexes, and rebuilds the indexes when MTN is "Y". In
' every other outcome it closes the connection and calls FirstOPenFile; everything after the
' connection opens runs under On Error Resume Next.
Partial Module ExpTableStru
    Public Sub AdoAllFile()
        ' DbsName and TblName are module-level, so later code that reads them sees this file and
        ' table.
        DbsName = OperDir & "ALLGROUP.MDB"
        TblName = "AUTODATA"
        ' Dir$ returns an empty string when no file matches, so a new empty database is created
        ' only when the path does not exist yet; an existing file is never overwritten.
        If Trim$(Dir$(DbsName)) = "" Then
            ' The same PSWD is used later to open the file, so the database is created with the
            ' password the open call expects.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' The creating catalog is released here, and a fresh catalog is bound to an explicit
            ' connection below; both paths then work with the same kind of catalog.
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        ConnAuto = New ADODB.Connection
        ConnAuto.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to ConnAuto makes every Tables, Columns and Indexes call below act
        ' on the open database file.
        Cat.ActiveConnection = ConnAuto
        ' From here on, a failing statement is skipped and execution goes on, so a bad column,
        ' index or property call does not stop the routine; only the check after the table append
        ' reacts to an error.
        On Error Resume Next
        tbl = New ADOX.Table
        Dim I As Double
        With tbl
            ' Setting ParentCatalog before appending columns lets the table look up
            ' provider-specific column properties through the bound catalog.
            .ParentCatalog = Cat
            .Name = TblName
            ' Column order here sets the order of the new table. Text columns are adVarWChar with
            ' the given maximum length, and numeric columns are adDouble.
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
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
            .Columns.Append("PIQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TPQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TSQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("APACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("ANW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("BPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("BNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DNW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("DGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("EQNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("EPACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("ENW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("EGW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("RMK1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RMK2", ADOX.DataTypeEnum.adVarWChar, 1)

            ' The DESP, SPMARK, HPLINKADD and DESC groups are also defined in the upgrade branch
            ' below, so an older file lacking them ends up with the same columns as a new one.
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
            .Columns.Append("SPMARK", ADOX.DataTypeEnum.adVarWChar, 30)
            '*********************************
            .Columns.Append("HPLINKADD", ADOX.DataTypeEnum.adVarWChar, 200)
            '*********************************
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

            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Index columns are given by name with size 0; they point at the table columns already
            ' appended, and no new fields are created.
            indx0 = New ADOX.Index
            With indx0
                .Name = "NBR"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)

            ' BRAND is a compound index whose key order is BRAND, MODELA, MODELB, YEA. Lookups
            ' that use a leading subset of these columns can use it.
            indx2 = New ADOX.Index
            With indx2
                .Name = "BRAND"
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)
        End With
        ' This single Append writes the whole definition, columns and indexes, to the file.
        ' Nothing reaches the database before this point.
        Cat.Tables.Append(tbl)
        ' Only this error number leads into the upgrade path, which then works on the AUTODATA
        ' table already in the catalog. Success or any other error falls to the Else branch.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' FF1 is reused as a found flag: it is set to "HAVE" when a scan finds the named
            ' column, and it is reset before each scan.
            FF1 = ""
            For I = 0 To Cat.Tables("AUTODATA").Columns.Count - 1
                ' Only DESP1 is checked; its presence stands for the whole DESP1 to DESP10 group.
                ' If DESP1 exists but a later DESP column does not, nothing is added.
                If Cat.Tables("AUTODATA").Columns(I).Name = "DESP1" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("AUTODATA").Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
                ' Each added text column gets the Jet allow-zero-length property, so empty strings
                ' can be stored in it as well as Null.
                Cat.Tables("AUTODATA").Columns("DESP1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP3").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP4").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP5").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP6").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP7").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP8").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP9").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESP10").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            '********************
            FF1 = ""
            FF1 = ""
            For I = 0 To Cat.Tables("AUTODATA").Columns.Count - 1
                ' SPMARK is checked and added on its own, independent of the DESP group, so a file
                ' that already has DESP columns can still gain SPMARK.
                If Cat.Tables("AUTODATA").Columns(I).Name = "SPMARK" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("AUTODATA").Columns.Append("SPMARK", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("SPMARK").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            '**************
            FF1 = ""
            FF1 = ""
            For I = 0 To Cat.Tables("AUTODATA").Columns.Count - 1
                ' HPLINKADD is the only wide text column, at 200 characters, and it is likewise
                ' checked alone.
                If Cat.Tables("AUTODATA").Columns(I).Name = "HPLINKADD" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("AUTODATA").Columns.Append("HPLINKADD", ADOX.DataTypeEnum.adVarWChar, 200)
                Cat.Tables("AUTODATA").Columns("HPLINKADD").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            '********************
            FF1 = ""
            FF1 = ""
            For I = 0 To Cat.Tables("AUTODATA").Columns.Count - 1
                ' As with DESP, only DESC1 is looked for, and DESC1 to DESC10 are added together
                ' when it is missing.
                If Cat.Tables("AUTODATA").Columns(I).Name = "DESC1" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("AUTODATA").Columns.Append("DESC1", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC3", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC3").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC4", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC4").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC5", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC5").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC6", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC6").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC7", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC7").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC8", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC8").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC9", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC9").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("AUTODATA").Columns.Append("DESC10", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("AUTODATA").Columns("DESC10").Properties("Jet OLEDB:allow zero length").Value = True

            End If
            FF1 = ""
            ' Indexes are added only when the table has none at all. A table with some but not all
            ' of the three named indexes keeps what it has.
            FF1 = Cat.Tables("AUTODATA").Indexes.Count
            If FF1 = 0 Then
                ' These three definitions match the ones built for a new table, so an upgraded
                ' file gets the same index names and key columns.
                indx0 = New ADOX.Index
                With indx0
                    .Name = "NBR"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "OURNBR"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "BRAND"
                    .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx2)
            End If
            FF1 = ""
            ' When MTN is "Y", the three indexes are dropped and recreated regardless of their
            ' current state. If a named index is absent, its Delete fails silently and the Append
            ' that follows still creates it.
            If MTN = "Y" Then
                Cat.Tables("AUTODATA").Indexes.Delete("NBR")
                Cat.Tables("AUTODATA").Indexes.Delete("OURNBR")
                Cat.Tables("AUTODATA").Indexes.Delete("BRAND")
                indx0 = New ADOX.Index
                With indx0
                    .Name = "NBR"
                    .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                With indx1
                    .Name = "OURNBR"
                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                With indx2
                    .Name = "BRAND"
                    .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 0)
                    .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 0)
                End With
                Cat.Tables("AUTODATA").Indexes.Append(indx2)
            End If
            ' The upgrade branch ends by closing ConnAuto and releasing the catalog, so no open
            ' handle on the file survives the routine.
            ConnAuto.Close()
            ConnAuto = Nothing
            Cat = Nothing
        Else
            ' In this branch the new table, if it was appended, is already in the file. Only the
            ' in-memory references are dropped.
            tbl = Nothing
            ConnAuto.Close()
            ConnAuto = Nothing
            Cat = Nothing
            ' FirstOPenFile runs only on this branch and only after ConnAuto is closed and
            ' cleared, so it cannot rely on the connection opened here.
            FirstOPenFile()
        End If
    End Sub

End Module
