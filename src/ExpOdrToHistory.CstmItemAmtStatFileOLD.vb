' Prepares a yearly amount-statistics Access (Jet) database for one customer and defines its item
' table, and also copies cached values into the current RsAuto record. CstmItemAmtStatFileOLD
' reads shared settings (SOFTTYPE, Para, DistDir, NETORSIN, ExpTableStru, PSWD, OdrYear,
' CacPeriods) to pick a folder layout. It creates any missing folders and leaves the chosen file
' path in the shared DbsName and TblName. It then creates the database file if it is absent and
' appends an indexed item table through ADOX. The three Lcst*Do routines copy numbered sets of L*
' variables into RsAuto's first or second factory fields.
Partial Module ExpOdrToHistory
    ''' <summary>
    ''' OdrYear names the database file in the MFA layout and CacPeriods names it in the other
    ''' layout. Both are Object, so they hold whatever callers assign.
    ''' </summary>
    Public OdrYear, CacPeriods As Object

    Sub CstmItemAmtStatFileOLD()
        ' Any error before error handling changes below jumps to DbErr1 and the method ends
        ' silently. DbsName may already be set even though no database was created.
        On Error GoTo DbErr1
        ' When no period has been assigned, the current calendar year is used, for example 2024
        ' gives a name ending "2024Amt.MDB".
        If CacPeriods = Nothing Then
            CacPeriods = Year(Today)
        End If
        ' The MFA layout uses one folder per Para under DistDir and a subfolder per customer. For
        ' example, DistDir "D:\S\", CSBUY, MCSTM "C01" and OdrYear 2023 give
        ' "D:\S\STATLCSTM\C01\2023Amt.MDB".
        If SOFTTYPE = "MFA" Then
            If Para = "TOTAL" Then
                ' Dir with the Directory attribute returns an empty string when the folder is
                ' missing, so each folder is made only once. The parent is checked before the
                ' customer child.
                If Trim(Dir(DistDir & "STATLTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLTOTAL")
                End If

                If Trim(Dir(DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & "STATLTOTAL\" & ExpTableStru.MCSTM & "\" & OdrYear & "Amt.MDB"
                TblName = "TABLE1"
            End If

            If Para = "CSBUY" Then

                If Trim(Dir(DistDir & "STATLCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLCSTM")
                End If

                If Trim(Dir(DistDir & "STATLCSTM\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLCSTM\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & "STATLCSTM\" & ExpTableStru.MCSTM & "\" & OdrYear & "Amt.MDB"

                TblName = "TABLE1"
            End If

            If Para = "FABUY" Then

                If Trim(Dir(DistDir & "STATLFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLFCTY")
                End If

                If Trim(Dir(DistDir & "STATLFCTY\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATLFCTY\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & "STATLFCTY\" & ExpTableStru.MCSTM & "\" & OdrYear & "Amt.MDB"

                TblName = "TABLE1"
            End If

            ' SFCTYBUY exists only in the MFA branch. A Para that matches no branch leaves DbsName
            ' and TblName at whatever they held before.
            If Para = "SFCTYBUY" Then

                If Trim(Dir(DistDir & "STATSFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATSFCTY")
                End If

                If Trim(Dir(DistDir & "STATSFCTY\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & "STATSFCTY\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & "STATSFCTY\" & ExpTableStru.MCSTM & "\" & OdrYear & "Amt.MDB"

                TblName = "TABLE1"
            End If
        Else
            ' The non-MFA layout nests everything under the NETORSIN subfolder and names the file
            ' from CacPeriods instead of OdrYear.
            If Para = "TOTAL" Then

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL")
                End If

                ' TOTAL has no per-customer folder here, so the customer code is joined to the
                ' period: MCSTM "C01" with CacPeriods 2024 gives "STATTOTAL\C012024Amt.MDB".
                DbsName = DistDir & Trim(NETORSIN) & "\STATTOTAL\" & ExpTableStru.MCSTM & CacPeriods & "Amt.MDB"

                TblName = "TABLE1"
            End If

            If Para = "CSBUY" Then

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATCSTM\" & ExpTableStru.MCSTM & "\" & CacPeriods & "Amt.MDB"

                TblName = "TABLE1"
            End If

            If Para = "FABUY" Then

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & ExpTableStru.MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & ExpTableStru.MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATFCTY\" & ExpTableStru.MCSTM & "\" & CacPeriods & "Amt.MDB"

                TblName = "TABLE1"
            End If
        End If
        ' The database is created only when the file is absent, with PSWD as its Jet password. The
        ' catalog is released so the file can be reopened below.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' The file, new or existing, is opened through an ADODB connection so the catalog can add
        ' a table to it.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here errors are ignored. A failing column, index or table append therefore never
        ' skips the connection cleanup at the end.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            ' The table takes its name from ExpTableStru.TblName, not from the TblName value set
            ' above.
            .Name = ExpTableStru.TblName

            ' Type codes are ADO DataTypeEnum values: 5 is double, 7 is date, and 202 is
            ' variable-length Unicode text whose third argument is its maximum length.
            .Columns.Append("ITMREC", 5, 8)
            .Columns.Append("PINUMBER", 202, 14)
            .Columns.Append("CSTMODR", 202, 14)

            .Columns.Append("CSTM", 202, 14)
            .Columns.Append("COUNTRY", 202, 14)
            .Columns.Append("RATE", 5, 10)
            .Columns.Append("QRAT", 5, 10)
            .Columns.Append("QDLR", 202, 3)
            .Columns.Append("FREIGHT", 5, 7)
            .Columns.Append("INSUR", 5, 8)
            .Columns.Append("NODRDTE", 7, 10)
            .Columns.Append("NDELDTE", 7, 10)
            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("PINBR", 202, 22)
            .Columns.Append("BRAND", 202, 15)

            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("YEA", 202, 15)
            .Columns.Append("DES1", 202, 30)
            .Columns.Append("DES2", 202, 30)
            .Columns.Append("ORCN", 5, 5)

            .Columns.Append("QTY", 5, 7)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("USD", 202, 1)

            .Columns.Append("QUP", 5, 10)
            .Columns.Append("UP", 5, 10)

            .Columns.Append("CST", 5, 10)
            .Columns.Append("PICST", 5, 10)

            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("FCTYNBR", 202, 22)
            .Columns.Append("DSCNT", 5, 5)
            .Columns.Append("MEA", 5, 8)
            .Columns.Append("QNTY", 5, 5)
            .Columns.Append("PACK", 5, 6)
            .Columns.Append("NW", 5, 6)
            .Columns.Append("GW", 5, 6)
            .Columns.Append("TQTY", 5, 11)
            .Columns.Append("TSHQTY", 5, 10)
            .Columns.Append("ITMCOST", 5, 11)
            .Columns.Append("TCOST", 5, 12)
            .Columns.Append("ITMBUYAMT", 5, 11)
            .Columns.Append("TBUYAMT", 5, 12)
            .Columns.Append("ITMPFTAMT", 5, 11)
            .Columns.Append("TPFTAMT", 5, 11)

            .Columns.Append("ITMSHIPAMT", 5, 11)
            .Columns.Append("TSHIPAMT", 5, 12)
            .Columns.Append("OTRA", 202, 1)
            .Columns.Append("OTRB", 202, 1)
            .Columns.Append("OTRC", 202, 1)

            .Columns.Append("ITMSHIPCOST", 5, 12)
            .Columns.Append("TSHIPCOST", 5, 12)
            .Columns.Append("CRUSD", 5, 7)
            .Columns.Append("CSTDLR", 202, 3)
            .Columns.Append("CFTCBM", 202, 1)

            Dim i As Integer
            ' Every column is marked nullable before the table is appended, so rows may leave any
            ' field empty.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Index columns refer to table columns by name. In composite indexes the key order
            ' follows the order of appending.
            indx0 = New ADOX.Index

            With indx0
                .Name = "NBRPINO"
                .Columns.Append("NBR", 202)
                .Columns.Append("PINUMBER", 202)

            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", 202)
                .Columns.Append("ORCN", 202)

            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "NBRCSTM"
                .Columns.Append("NBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                ' Sorting NODRDTE descending lists the most recent order first among rows sharing
                ' the same NBR and CSTM.
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", 202)
                .Columns.Append("CSTM", 202)
                .Columns.Append("NODRDTE", 202)
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5)

            'INDEX
            indx6 = New ADOX.Index

            With indx6
                ' A descending index on TBUYAMT returns rows with the largest total buy amounts
                ' first. TQTY below does the same for total quantity.
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT", 202)
                .Columns("TBUYAMT").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx6)


            indx7 = New ADOX.Index
            With indx7
                .Name = "TQTY"
                .Columns.Append("TQTY", 202)
                .Columns("TQTY").SortOrder = ADOX.SortOrderEnum.adSortDescending

            End With
            tbl.Indexes.Append(indx7)

        End With

        ' The table and its indexes are written to the file only at this append. A failure here is
        ' recorded in Err and execution continues.
        Cat.Tables.Append(tbl)

        ' Both branches release the table, close the connection and drop the catalog, so cleanup
        ' is the same whatever error this append produced.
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
' Target for errors raised before error handling switched to Resume Next; nothing is cleaned up on
' that path.
DbErr1:
    End Sub

    ''' <summary>
    ''' Copies the sixth set of cached values into the first factory fields (COST1, FCTY1, FANBR and
    ''' the A-prefixed fields); the Lcft value goes into APACK. Values are only assigned, so saving
    ''' the record is left to the caller.
    ''' </summary>
    Sub Lcst6Do()

        RsAuto("COST1").Value = LCst6
        RsAuto("FCTY1").Value = Lfa6
        RsAuto("FANBR").Value = Lfn6
        RsAuto("AQNTY").Value = Lq6
        RsAuto("APACK").Value = Lcft6
        RsAuto("ANW").Value = Lnw6
        RsAuto("AGW").Value = Lgw6

    End Sub
    ''' <summary>
    ''' Fills the second factory fields (COST2, FCTY2, FBNBR and the B-prefixed fields) from the
    ''' fourth set of cached values.
    ''' </summary>
    Sub Lcst4Do()

        RsAuto("COST2").Value = LCst4
        RsAuto("FCTY2").Value = Lfa4
        RsAuto("FBNBR").Value = Lfn4
        RsAuto("BQNTY").Value = Lq4
        RsAuto("BPACK").Value = Lcft4
        RsAuto("BNW").Value = Lnw4
        RsAuto("BGW").Value = Lgw4

    End Sub
    ''' <summary>
    ''' Writes the same second factory fields as Lcst4Do but from the fifth set. Whichever of the
    ''' two runs last decides the stored values.
    ''' </summary>
    Sub Lcst45Do()

        RsAuto("COST2").Value = LCst5
        RsAuto("FCTY2").Value = Lfa5
        RsAuto("FBNBR").Value = Lfn5
        RsAuto("BQNTY").Value = Lq5
        RsAuto("BPACK").Value = Lcft5
        RsAuto("BNW").Value = Lnw5
        RsAuto("BGW").Value = Lgw5
    End Sub

End Module
