' Prepares a yearly Access database for item amount statistics and makes sure it holds the
' statistics table and its indexes. The routine reads module-level state (SOFTTYPE, Para, DistDir,
' NETORSIN, MCSTM, CacPeriods, PSWD) to pick a folder. It writes the chosen file path and table
' name into DbsName and TblName, and uses the module's shared Cat, CatConn, tbl and index
' variables. Missing folders and the database file are created first, then ADOX tries to add the
' table. FirstOPenFile is called only when that append does not report the error code tested at
' the end.
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports VB_Replace
Imports VB_Split
Imports System.Math
Imports Microsoft.Win32
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProcessingTable
Imports PELNEREX.ExpTableStru

Partial Module ExpOdrToHistory

    ''' <summary>
    ''' Callers must set SOFTTYPE, Para, MCSTM, DistDir, NETORSIN and PSWD before calling. The
    ''' chosen path and table name are left in the module-level DbsName and TblName.
    ''' </summary>
    Public Sub CstmItemAmtStatFile()
        ' An unset period compares equal to Nothing and falls back to the current year. That year
        ' then becomes the file-name prefix in front of Amt.MDB.
        If CacPeriods = Nothing Then
            CacPeriods = Year(Today())
        End If
        ' MFA builds use the STATL, STATMATOTAL and STATSFCTY folders and accept five Para values.
        ' Other builds use the STAT folders and accept only TOTAL, CSBUY and FABUY. A Para that
        ' the active branch does not handle leaves DbsName and TblName as they were before the
        ' call.
        If SOFTTYPE = "MFA" Then
            If Para = "TOTAL" Then
                ' Dir with FileAttribute.Directory returns an empty string when the folder is
                ' absent. MkDir creates only one level, so the category folder must exist before
                ' the MCSTM subfolder is made under it. DistDir is joined without a separator, so
                ' it must already end with one.
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLTOTAL")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM)
                End If

                ' Example: with NETORSIN " N1 " and MCSTM "C7", this gives DistDir &
                ' "N1\STATLTOTAL\C7\" & CacPeriods & "Amt.MDB". NETORSIN is trimmed, but MCSTM is
                ' used exactly as given.
                DbsName = DistDir & Trim(NETORSIN) & "\STATLTOTAL\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"

            End If

            ' The steps match the TOTAL case; only the category folder changes, here to STATLCSTM.
            If Para = "CSBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLCSTM")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATLCSTM\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

            If Para = "FABUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLFCTY")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATLFCTY\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

            ' MATTOTAL and SFCTYBUY get a path only in the MFA branch.
            If Para = "MATTOTAL" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATMATOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATMATOTAL")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATMATOTAL\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

            If Para = "SFCTYBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATSFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATSFCTY")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATSFCTY\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

        Else
            ' The non-MFA layout uses the same steps, but the category folder names drop the L
            ' (STATTOTAL, STATCSTM, STATFCTY).
            If Para = "TOTAL" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATTOTAL\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

            If Para = "CSBUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATCSTM\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If

            If Para = "FABUY" Then
                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY", FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY")
                End If

                If Trim(Dir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM, FileAttribute.Directory)) = "" Then
                    MkDir(DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM)
                End If

                DbsName = DistDir & Trim(NETORSIN) & "\STATFCTY\" & MCSTM & "\" & CacPeriods & "Amt.MDB"
                TblName = "TABLE1"
            End If
        End If


        ' A new Jet file is created only when Dir finds no file at DbsName. It gets the same
        ' password that is used to open it below.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open. Closing it releases the file before a
            ' fresh connection opens it below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        ' This open runs whether the file was just made or already existed, so the table step
        ' below runs on every call.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine. Err.Number keeps the most recent error,
        ' and the check after the table append reads it.
        On Error Resume Next
        ' The whole table, columns and indexes included, is built in memory. It reaches the file
        ' only through Tables.Append further down.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            ' For adVarWChar columns the size is the maximum number of characters; PINUMBER, for
            ' example, holds up to 14.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)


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
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)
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

            Dim t As Integer
            ' Every column appended above is marked nullable, walking indexes 0 to Count - 1, so a
            ' row may leave any field empty.
            For t = 0 To tbl.Columns.Count - 1
                .Columns(t).Attributes = ADOX.ColumnAttributesEnum.adColNullable

            Next

            ' Each index is built and appended to tbl before the table itself is appended to the
            ' catalog, so all of them are written along with it.
            indx0 = New ADOX.Index
            With indx0
                .Name = "NBRPINO"
                .Columns.Append("NBR")
                .Columns.Append("PINUMBER")

            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")

                .Columns.Append("ORCN")


            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "NBRCSTM"
                .Columns.Append("NBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                ' SortOrder is set after the column is appended, looking it up by name. NODRDTE
                ' then runs newest first within each NBR and CSTM pair; the OURNBR, PINBR and
                ' FCTYNBR indexes below repeat this pattern.
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending

            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5)

            indx6 = New ADOX.Index
            With indx6
                .Name = "TBUYAMT"
                .Columns.Append("TBUYAMT")
                ' Amounts sort descending with PINUMBER breaking ties, so the largest buy amounts
                ' come first; the TQTY index does the same for total quantity.
                .Columns("TBUYAMT").SortOrder = ADOX.SortOrderEnum.adSortDescending
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.Index
            With indx7
                .Name = "TQTY"
                .Columns.Append("TQTY")
                .Columns("TQTY").SortOrder = ADOX.SortOrderEnum.adSortDescending
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx7)

            ' This index groups rows by FCTY, then NBR, then PINUMBER, all ascending.
            indx8 = New ADOX.Index
            With indx8
                .Name = "FCTY"
                .Columns.Append("FCTY")
                .Columns.Append("NBR")
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx8)

        End With

        ' This append writes the table and its indexes into the database file. If it fails,
        ' execution still continues because of On Error Resume Next.
        Cat.Tables.Append(tbl)

        ' Both branches release tbl, CatConn and Cat in the same way. They differ only in whether
        ' FirstOPenFile runs, which happens for any Err.Number other than this value, including
        ' zero.
        If Err.Number = -2147217857 Then

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else

            tbl = Nothing
            ' The connection is closed and cleared before FirstOPenFile is called, so that call
            ' does not find this catalog connection still holding the file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFile()
        End If
    End Sub


End Module
