' Builds two Jet database files through ADOX, each holding one table whose columns are all
' nullable. WoodTemBomParts deletes any existing file named by TemBomFile in a fixed folder,
' creates a fresh password-protected database and adds a PARTSLIST table indexed on PNO and
' MATNBR. MakeMaterialFile creates MAKEMAT.MDB under ProdDir only when that file is absent, then
' adds a MAKEMAT table indexed on DESCODE and CHO1. Both methods work through the shared variables
' Mdb, strConn, Cat, CatConn and tbl, so each call overwrites what the other left there. PSWD must
' be set before either runs, since each create and open call passes it.
Partial Module MfaBom

    '----- CREATE PARTS LIST TABLE
    Public Sub WoodTemBomParts()
        '--------------------------------------------------------------
        Mdb = TemBomFile
        '--------------------------------------------------------------

        If Trim(Dir("C:\JALMETRO\PROD\" & Mdb & ".MDB", FileAttribute.Normal)) = "" Then
            ' Dir found no file, so the database is created straight away. Catalog.Create builds
            ' an empty Jet file protected by the password in the connection string. The catalog is
            ' released right after because the file is reopened below through an ADODB connection.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\JALMETRO\PROD\" & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        Else
            ' An existing file is deleted before it is recreated, so every call starts from an
            ' empty database and any earlier PARTSLIST rows are lost. No error handler is active
            ' yet, so a failing Kill, for example on a locked file, reaches the caller.
            Kill("C:\JALMETRO\PROD\" & Mdb & ".MDB")
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\JALMETRO\PROD\" & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\JALMETRO\PROD\" & Mdb & ".MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works through this opened connection. The password must match the one used
        ' at creation or the open fails.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=C:\JALMETRO\PROD\" & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, every failing statement is skipped silently, including the column, index
        ' and table appends. A failure therefore leaves the database without the table instead of
        ' stopping the caller, and Err is the only trace of it.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat

            '=========== HEADER TABLE

            .Name = "PARTSLIST"
            .Columns.Append("PNO", ADOX.DataTypeEnum.adDouble, 4)
            ' Text columns are variable-length Unicode with the given maximum length. For example,
            ' MATNBR holds up to 30 characters and CHKOK holds one.
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATGPN", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("AQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)

            '--- INITIALIZE ALL COLUMNS
            For Ln As Integer = 0 To tbl.Columns.Count - 1
                ' This loop runs after every column is appended and before the table is committed,
                ' so each of the seven columns accepts Null. Count - 1 is 6 here, giving positions
                ' 0 to 6.
                .Columns(Ln).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index is named after the single column it covers, giving lookups by PNO and by
            ' MATNBR.
            .Indexes.Append("PNO", "PNO")
            .Indexes.Append("MATNBR", "MATNBR")
        End With

        ' The table, its columns and its indexes are written to the file only at this append.
        Cat.Tables.Append(tbl)
        ' Both branches release the table, close the connection and drop the catalog in the same
        ' way, so the outcome does not depend on the error code.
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


    '----- CREATE MATERIAL MASTER FILE
    Public Sub MakeMaterialFile()
        '--------------------------------------------------------------
        Mdb = "MAKEMAT"
        '--------------------------------------------------------------

        If Trim(Dir(ProdDir & Mdb & ".MDB", FileAttribute.Normal)) = "" Then
            ' Unlike WoodTemBomParts, an existing MAKEMAT.MDB is kept. The database is created
            ' only when Dir finds no file, so stored material rows survive repeated calls.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdDir & Mdb & ".MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' ProdDir is joined directly to the file name with no separator added, so it must already
        ' end with one.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & Mdb & ".MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' With errors ignored from here on, running this when the file already holds the MAKEMAT
        ' table makes the table append fail without notice. That leaves the existing table and its
        ' data unchanged, and the connection is still closed below.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat

            ' The table is named from Mdb, so the file and the table are both MAKEMAT.
            .Name = Mdb

            .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)

            ' Twenty-five name columns, MATNME01 to MATNME25, follow the three header text fields,
            ' each holding up to 30 characters.
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)

            ' From here on, numeric fields are doubles and date fields are adDate. Flag-like text
            ' fields such as NWUNIT, DLRPU, CACBASE and CACTYPE hold a single character.
            .Columns.Append("MLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MHIG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TLEN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TWID", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("THIG", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("MANW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAGW", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("RELA", ADOX.DataTypeEnum.adDouble, 12)

            .Columns.Append("MACST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNITQTY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NOWCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NWUNIT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CSTCM", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWCSTCM", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWCMDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CSTKG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWCSTKG", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWKGDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CSTUNIT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOWUNITDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DLRPU", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("CURRENCY1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CURRENCY2", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("CACBASE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MINQTY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("ACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PACQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("STKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("PBODQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("BADQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("SRESQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LPHQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OUTQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)

            .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)

            ' Five repeated groups follow, numbered 1 to 5. Each group has a double cost, an
            ' 8-character text, a 1-character text and a 22-character text, and the last column of
            ' each is lettered FANBR through FENBR.
            .Columns.Append("COST1", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY1", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FANBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("COST2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FBNBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("COST3", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FCNBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("COST4", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY4", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FDNBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("COST5", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY5", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("INSP5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FENBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)

            '--- INITIALIZE ALL COLUMNS
            For Ln As Integer = 0 To tbl.Columns.Count - 1
                ' As in WoodTemBomParts, every appended column, including all five groups, is made
                ' nullable before the table is committed. Inserts may therefore leave any column
                ' empty.
                .Columns(Ln).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Lookups are indexed only on DESCODE and on the one-character CHO1 field. None of the
            ' name, quantity or cost columns gets an index.
            .Indexes.Append("DESCODE", "DESCODE")
            .Indexes.Append("CHO1", "CHO1")
        End With

        Cat.Tables.Append(tbl)
        ' As above, both branches clean up identically, releasing the table and closing the
        ' connection whatever error the table append raised.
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


End Module
