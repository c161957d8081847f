' CstmStatFile picks a per-customer, per-period Access statistics database from SOFTTYPE, TODES,
' DistDir, NETORSIN, MCSTM and CacPeriods, and creates its folders and the .MDB file when they are
' missing. It then opens the file through an ADODB connection bound to an ADOX catalog and tries
' to add TABLE1 with a fixed column layout and nine indexes. All of its state is module-level:
' DbsName, TblName, Cat, CatConn, tbl and indx0 to indx8 are set here and released before the sub
' ends. Errors from the table build are checked once, after the append. The result decides whether
' FirstOPenFile is called.
Imports ADOX
Imports ADODB
Imports System.Reflection

Partial Module ExpOdrToHistory
    Public Sub CstmStatFile()
        ' When CacPeriods still holds its default value, the current year is used, so the database
        ' file is named after the four-digit year.
        If CacPeriods = Nothing Then
            CacPeriods = Year(Today)
        End If

        ' The MFA branch uses its own folder names (STATLTOTAL, STATLCSTM, STATLFCTY, STATMATOTAL,
        ' STATSFCTY) and accepts two TODES values, MATTOTAL and SFCTYBUY, that the other branch
        ' lacks. If TODES matches none of the tested values, DbsName and TblName keep whatever
        ' they held before this call.
        If SOFTTYPE = "MFA" Then
            If TODES = "TOTAL" Then
                ' Dir with FileAttribute.Directory returns an empty string when the folder is
                ' missing. MkDir creates only one level, so the parent folder is made before the
                ' MCSTM subfolder. The DistDir & NETORSIN folder itself is never created here, so
                ' it must already exist.
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLTOTAL")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM)
                End If
                ' DistDir is joined with no separator, so it must end in a backslash. For example,
                ' DistDir "D:\DATA\", NETORSIN " NET " and MCSTM "C01" give
                ' D:\DATA\NET\STATLTOTAL\C01\ followed by CacPeriods and .MDB, because only
                ' NETORSIN is trimmed.
                DbsName = DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' Same pattern as TOTAL, but customer purchase statistics go under STATLCSTM.
            If TODES = "CSBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLCSTM")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' Factory purchase statistics go under STATLFCTY.
            If TODES = "FABUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLFCTY")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' MATTOTAL is handled only for MFA and uses the STATMATOTAL folder.
            If TODES = "MATTOTAL" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATMATOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATMATOTAL")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' SFCTYBUY is handled only for MFA and uses the STATSFCTY folder.
            If TODES = "SFCTYBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATSFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATSFCTY")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If
        Else
            ' Every other SOFTTYPE uses folders without the L infix and supports only TOTAL, CSBUY
            ' and FABUY.
            If TODES = "TOTAL" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' Customer purchase statistics for non-MFA go under STATCSTM.
            If TODES = "CSBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If

            ' Factory purchase statistics for non-MFA go under STATFCTY.
            If TODES = "FABUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY")
                End If
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM)
                End If
                DbsName = DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM & "\" & CacPeriods & ".MDB"
                TblName = "TABLE1"
            End If
        End If

        'start to create database
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then

            ' The database is created only when the file is absent, with PSWD as its Jet password.
            ' The open at the later connection uses the same PSWD, so both strings must stay in
            ' step or the reopen fails.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New Catalog
            ' Catalog.Create writes a new, empty Jet database at DbsName and leaves the catalog
            ' holding an open connection to it.
            Cat.Create(strConn)
            ' Closing the connection left open by Create releases the file before it is opened
            ' again below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing

        End If

        'Open Database
        Cat = New Catalog
        ' An explicit Connection is used so the code can close it itself once the table work is
        ' done.
        CatConn = New Connection



        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to CatConn makes Cat.Tables.Append write into this file.
        Cat.ActiveConnection = CatConn

        ' From here on, every runtime error is skipped rather than raised. A failing column, index
        ' or table append falls through silently, and Err keeps the last error raised for the
        ' check after the append.
        On Error Resume Next
        tbl = New Table
        With tbl
            ' Setting ParentCatalog before appending columns lets the column definitions be tied
            ' to this catalog before the table exists in the file.
            .ParentCatalog = Cat
            .Name = TblName
            ' The third argument is the defined size. For adVarWChar it is the maximum text
            ' length, so PINUMBER holds up to 14 characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adSingle, 7)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)

            ' These columns carry per-item and total quantity, cost, buy, profit and shipment
            ' figures. TBUYAMT and TQTY are also used as the lead keys of the ranking indexes
            ' below.
            .Columns.Append("TQTY", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ITMCOST", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("TCOST", ADOX.DataTypeEnum.adDouble, 12)
            .Columns.Append("ITMBUYAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adDouble, 12)
            .Columns.Append("ITMPFTAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("TPFTAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ITMSHIPAMT", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("TSHIPAMT", ADOX.DataTypeEnum.adDouble, 12)

            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ITMSHIPCOST", ADOX.DataTypeEnum.adDouble, 12)
            .Columns.Append("TSHIPCOST", ADOX.DataTypeEnum.adDouble, 12)

            .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Applies adColNullable to every column appended above, text columns included.
            For i As Integer = 0 To tbl.Columns.Count - 1
                ' This runs after all columns are appended and before any index is built.
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index is built on its own object and then attached with Missing.Value for the
            ' column argument, because the columns are listed inside the index itself. NBRPINO
            ' orders rows by NBR, then PINUMBER.
            indx0 = New Index
            With indx0
                .Name = "NBRPINO"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)

            End With
            tbl.Indexes.Append(indx0, Missing.Value)

            ' This index keys item rows within one PINUMBER by ORCN.
            indx1 = New Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx1, Missing.Value)

            indx2 = New Index
            With indx2
                .Name = "NBRCSTM"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                ' SortOrder is set after the column is appended. Within equal NBR and CSTM, the
                ' newest NODRDTE comes first.
                .Columns.Item("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2, Missing.Value)

            indx3 = New Index
            With indx3
                ' This uses the same descending-date layout as NBRCSTM, keyed on OURNBR instead of
                ' NBR.
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Item("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3, Missing.Value)

            indx4 = New Index
            With indx4
                ' This uses the same layout, keyed on PINBR.
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Item("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4, Missing.Value)

            indx5 = New Index
            With indx5
                ' This uses the same layout, keyed on FCTYNBR.
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Item("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5, Missing.Value)

            indx6 = New Index
            With indx6
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT", ADOX.DataTypeEnum.adVarWChar)
                ' TBUYAMT is descending and PINUMBER stays ascending. For example, totals 900 and
                ' 500 list 900 first, and ties are ordered by PINUMBER.
                .Columns.Item("TBUYAMT").SortOrder = ADOX.SortOrderEnum.adSortDescending
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx6, Missing.Value)

            indx7 = New Index
            With indx7
                .Name = "TQTY"
                .Columns.Append("TQTY", ADOX.DataTypeEnum.adVarWChar)
                ' Rows are ranked by total quantity, largest first, with PINUMBER breaking ties.
                .Columns.Item("TQTY").SortOrder = ADOX.SortOrderEnum.adSortDescending
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx7, Missing.Value)

            indx8 = New Index
            With indx8
                ' This groups rows by factory code, then NBR and PINUMBER.
                .Name = "FCTY"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx8, Missing.Value)

        End With
        ' Nothing about TABLE1 reaches the file until this append. The columns and indexes are
        ' written together here.
        Cat.Tables.Append(tbl)

        ' Only this specific error number skips FirstOPenFile. Both branches release tbl, CatConn
        ' and Cat in the same order, so the file is closed either way.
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
            ' FirstOPenFile runs after a successful append and after any other error number. It
            ' always runs once the connection and catalog have been released.
            FirstOPenFile()

        End If

    End Sub


End Module
