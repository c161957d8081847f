' Ensures that a Jet database file named by TemBomFile exists in ProdDir's MAKEBOM folder and that
' it holds a PARTSLIST table with the current column layout. TemMakeBomParts first creates the
' password-protected file if it is missing. It then opens the file through a module-level ADODB
' connection bound to an ADOX catalog and tries to append a freshly defined PARTSLIST table. When
' that append fails with one particular error code, it inspects the table already in the file and
' appends only the column groups and index it lacks. All work goes through module-level state
' (Mdb, strConn, Cat, CatConn, tbl, FF1), and the catalog and connection are released on both
' paths before it returns.
Partial Module MfaBom

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its effects are the database file's schema and the
    ''' module variable Mdb.
    ''' </summary>
    Public Sub TemMakeBomParts()
        Dim CNn As Integer
        Dim I As Integer
        ' Mdb is module-level, so after this call it names the TemBom file for any other code that
        ' reads it. ProdDir must end with a path separator, because every path below appends
        ' "MAKEBOM\" to it directly.
        Mdb = TemBomFile
        ' Dir returns an empty string when no file matches, so this block runs only for a missing
        ' database, and an existing file is never recreated. For example, with ProdDir "C:\P\" and
        ' TemBomFile "X", the checked path is C:\P\MAKEBOM\X.MDB.
        If Trim(Dir(ProdDir & "MAKEBOM\" & Mdb & ".MDB", vbNormal)) = "" Then
            ' The password goes into the creation string so that Catalog.Create sets it on the new
            ' file. The open further down must pass the same PSWD or it cannot read the file.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "MAKEBOM\" & Mdb & ".MDB;" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. Closing it and
            ' dropping the catalog first means only the connection opened below stays attached to
            ' the file.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & "MAKEBOM\" & Mdb & ".MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' This open and the creation above run before error trapping is relaxed. A failure here,
        ' such as a missing MAKEBOM folder or a wrong password, therefore raises to the caller
        ' instead of being skipped.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & "MAKEBOM\" & Mdb & ".MDB;" & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to this explicit connection routes every schema change through
        ' CatConn, which is the object closed at the end of both branches.
        Cat.ActiveConnection = CatConn
        ' From here to the end of the routine, any failing statement is skipped and only Err
        ' records it. The branch after Tables.Append depends on Err.Number, so no statement in
        ' between may clear Err.
        On Error Resume Next

        ' The definition holds 101 columns. There are seven base fields, then five per slot for
        ' slots 01 to 06 (TPQ, MAKENBR, AQR, UPR, LOWR), and four per slot for 07 to 10. The 48
        ' quantity columns follow: 7 + 30 + 16 + 48 = 101. This order is the column order a
        ' freshly created table gets.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "PARTSLIST"
            .Columns.Append("PNO", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MATDES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NOWPNO", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("NEWPNO", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("TPQ01", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR01", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TPQ02", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR02", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TPQ03", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR03", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TPQ04", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR04", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TPQ05", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR05", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("TPQ06", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("MAKENBR06", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR06", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR06", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR06", ADOX.DataTypeEnum.adVarWChar, 22)
            ' Slots 07 to 10 carry no TPQ column, unlike slots 01 to 06, so code that loops over
            ' slot numbers cannot assume all five fields exist for every slot.
            .Columns.Append("MAKENBR07", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR07", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR07", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR07", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MAKENBR08", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR08", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR08", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR08", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MAKENBR09", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR09", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR09", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR09", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MAKENBR10", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AQR10", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPR10", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR10", ADOX.DataTypeEnum.adVarWChar, 22)
            ' These 48 trailing columns are exactly the ones the upgrade branch adds to an older
            ' table, with the same names, types and sizes. A column added here also has to be
            ' added there, or freshly created and upgraded files will differ.
            .Columns.Append("MK01ACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MK01STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MK01ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MK01CANINQ", ADOX.DataTypeEnum.adDouble, 10)
            ' The M0 pair plus seven columns for each of M1 to M6 form the 44-column group that
            ' the upgrade branch keys on M0PACQ.
            .Columns.Append("M0PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M0BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M1BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M2BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M3BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M4BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M5BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6MACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6ODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6LSTKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6LPHQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6PACQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("M6BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            ' Marks every column nullable so rows can be written with any subset of fields filled.
            ' With 101 columns, CNn runs from 0 to 100. The bound is read from the collection, so
            ' adding or removing columns needs no change here.
            For CNn = 0 To tbl.Columns.Count - 1
                .Columns(CNn).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next CNn
            ' Each index is named after the single column it covers. Only MAKENBR01 is looked up
            ' by that name and added later to an existing table. The PNO and MATNBR indexes come
            ' only with a newly created table.
            .Indexes.Append("PNO", "PNO")
            .Indexes.Append("MATNBR", "MATNBR")
            .Indexes.Append("MAKENBR01", "MAKENBR01")
        End With
        ' Append writes the table into the file. If it fails, Err keeps the error number and
        ' execution continues to the test below instead of stopping.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads to the upgrade path; success and every other error take
        ' the Else branch. The upgrade path reads Cat.Tables("PARTSLIST") throughout, so it can
        ' act only where that table is present in the file.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' FF1 is a module-level string used as a found flag. It is cleared before each scan
            ' and set to "HAVE" when the sought name turns up, so a value left by other code
            ' cannot suppress an upgrade.
            FF1 = ""
            For I = 0 To Cat.Tables("PARTSLIST").Columns.Count - 1
                ' MK01ACQ stands as the marker for its whole group of four columns; the other
                ' three are never looked for individually.
                If (Cat.Tables("PARTSLIST").Columns(I).Name = "MK01ACQ") Then
                    FF1 = "HAVE"
                End If
            Next
            ' When MK01ACQ is absent, all four MK01 columns are appended in the same order as the
            ' fresh definition. A table that already has MK01ACQ is left as it is, even if another
            ' of the four is missing.
            If (FF1 <> "HAVE") Then
                ' Each appended column repeats the double type, size 10 and nullable attribute of
                ' the fresh definition. Rows already in the table hold null in the new column.
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "MK01ACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "MK01STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "MK01ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "MK01CANINQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
            End If
            ' Clearing the flag keeps the result of the MK01ACQ scan from counting as a find for
            ' M0PACQ.
            FF1 = ""
            FF1 = ""
            For I = 0 To Cat.Tables("PARTSLIST").Columns.Count - 1
                ' M0PACQ is the marker for the 44 columns from M0PACQ through M6BEODRQ.
                If (Cat.Tables("PARTSLIST").Columns(I).Name = "M0PACQ") Then
                    FF1 = "HAVE"
                End If
            Next
            ' This check is independent of the MK01 one, so each group is added only where its
            ' marker is missing. For example, a table with only the first 53 columns gains 4 and
            ' then 44, ending at the same 101 as a fresh table.
            If (FF1 <> "HAVE") Then
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M0PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M0BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                ' From M1 on, each period gets seven columns in the fixed order MACQ, STKQ, ODRQ,
                ' LSTKQ, LPHQ, PACQ, BEODRQ, matching the fresh definition column for column.
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M1BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M2BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M3BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M4BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M5BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6MACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6STKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6ODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6LSTKQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6LPHQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6PACQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables("PARTSLIST").Columns.Append(New ADOX.Column With {.Name = "M6BEODRQ", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
            End If
            FF1 = ""
            FF1 = ""
            ' Indexes are found by name, just as columns were, so the MAKENBR01 index is added
            ' only when no index of that name exists.
            For I = 0 To Cat.Tables("PARTSLIST").Indexes.Count - 1
                If (Cat.Tables("PARTSLIST").Indexes(I).Name = "MAKENBR01") Then
                    FF1 = "HAVE"
                End If
            Next
            If (FF1 <> "HAVE") Then
                Cat.Tables("PARTSLIST").Indexes.Append("MAKENBR01", "MAKENBR01")
            End If
            FF1 = ""
            ' These releases run even if one of the appends above failed, because errors are still
            ' being resumed. Releasing the connection and catalog lets other code open the file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached when the new table was appended, or when Append failed with any other code.
            ' In both cases only tbl, the connection and the catalog are released, and the schema
            ' is left as Append left it.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
