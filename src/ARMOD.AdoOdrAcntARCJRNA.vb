' Makes sure an ACCOUNT folder exists under OTemAcntDirARA, creates the password-protected Jet
' database AARJRN.MDB there if the file is missing, and opens it through ADOX. It then builds the
' full TABLE1 definition in memory, with columns and indexes, and tries to append it. If the
' append fails with the error taken to mean the table already exists, the existing table is
' upgraded instead: the old PK01–PK20 and ST01–ST10 columns are dropped when present, and TAXPCNT
' is added when absent. Module-level state (DbsName, TblName, strConn, Cat, CatConn, tbl,
' indx0–indx15, AA1, PSWD) is shared with the rest of ARMOD, and both outcomes close CatConn and
' set Cat and CatConn to Nothing before returning.
Imports ADODB
Imports ADOX
Partial Module ARMOD
    ''' <summary>
    ''' Folder and database paths are built by plain concatenation, so OTemAcntDirARA needs its
    ''' trailing path separator for ACCOUNT and AARJRN.MDB to land inside that directory.
    ''' </summary>
    Public Sub AdoOdrAcntARCJRNA()
        ' EA is the zero-based index for both column loops below.
        Dim EA As Double
        ' Dir returns an empty string when nothing matches the name, so MkDir runs only when no
        ' ACCOUNT entry is found.
        If Trim(Dir(OTemAcntDirARA & "ACCOUNT", FileAttribute.Directory)) = "" Then
            MkDir(OTemAcntDirARA & "ACCOUNT")
        End If

        ' DbsName and TblName are module-level, so they keep these values after the routine
        ' returns.
        DbsName = OTemAcntDirARA & "AARJRN.MDB"
        TblName = "TABLE1"
        ' A new database is created only when the file is missing; an existing file is never
        ' recreated, so its data survives repeated calls.
        If Trim(Dir(DbsName)) = "" Then
            ' The password in PSWD is set when the file is created, and every later open must
            ' supply the same value, as the connection string below does.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open. It is closed here so the file is
            ' released before the separate connection below opens it. ActiveConnection is typed as
            ' Object, so the cast is needed to call Close.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' Both the newly created and the already existing file are reached through this same
        ' connection and catalog.
        Cat = New Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & "" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, a failing statement moves on silently. A bad column or index definition
        ' therefore raises nothing of its own, and the outcome is judged only by Err after the
        ' append.
        On Error Resume Next
        ' The table, its columns and its indexes exist only in memory until Cat.Tables.Append
        ' writes them in one step.
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar columns the third argument is the maximum length in characters;
            ' adDouble and adDate are fixed-size types, so their storage comes from the type.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            ' RMK01 through RMK30 are thirty text columns of up to 75 characters each.
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)

            ' Columns are zero-based, so with the 112 columns appended above EA runs from 0 to
            ' 111, and every column of the new table is marked nullable so rows can leave any
            ' field empty. This applies only when the table is created here; the upgrade path sets
            ' the attribute on TAXPCNT separately.
            For EA = 0 To .Columns.Count - 1
                .Columns(EA).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' None of these indexes sets Unique or PrimaryKey, so they all keep the ADOX defaults
            ' of non-unique and not primary. Within a composite index the first column leads, so
            ' CODEPINO, for example, serves lookups on CODE alone or on CODE plus PINUMBER.
            indx0 = New Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE")
            End With
            tbl.Indexes.Append(indx3)


            ' Index names must differ within the table; ARDATEW combines ARDATE and WATERNO in
            ' that order.
            indx4 = New Index
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE")
                .Columns.Append("WATERNO")
            End With
            tbl.Indexes.Append(indx4)


            indx5 = New Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE")
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx6)
            indx7 = New Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSI")
                .Columns.Append("CODE")
            End With
            tbl.Indexes.Append(indx7)
            indx8 = New Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO")
                .Columns.Append("ARDATEPOSINO")
            End With
            tbl.Indexes.Append(indx8)
            indx9 = New Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx9)
            indx10 = New Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC")
                .Columns.Append("ARDATEPOSINO")
            End With
            tbl.Indexes.Append(indx10)
            indx11 = New Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4")
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx11)

            ' indx4 is reused here. ARDATEW was already appended to tbl, so reassigning the
            ' variable leaves that index in place and the table gets both ARDATEW and CODEARMO.
            indx4 = New Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE")
                .Columns.Append("ARDATEPOSINO")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx4)

            indx12 = New Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4")
                .Columns.Append("ARDATE")
                .Columns.Append("ARDATEPOSILI")
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            tbl.Indexes.Append(indx13)


            indx14 = New Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8")
                .Columns.Append("WATERNO")
                .Columns.Append("WATERITMREC")
            End With
            tbl.Indexes.Append(indx14)

            indx15 = New Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO")
                .Columns.Append("PINUMBER")
                .Columns.Append("PKODR")
            End With
            tbl.Indexes.Append(indx15)
        End With

        ' Any error raised while the definition was built is discarded, so Err after the next line
        ' reflects only the append.
        Err.Clear()
        ' On success, TABLE1 is written to the database with all 112 columns and 17 indexes.
        Cat.Tables.Append(tbl)

        ' Err is cleared just before the append, so this tests the append's own error. The code
        ' treats this number as meaning TABLE1 already exists, and only then runs the upgrade.
        ' Any other outcome closes the connection and raises any other error again.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped, and the upgrade works directly on the stored
            ' table through Cat.Tables("TABLE1").
            tbl = Nothing
            AA1 = ""
            ' AA1 becomes "HAVE" only if a column named PK01 exists. A table already upgraded
            ' lacks it, so the deletions are skipped on later runs.
            For EA = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(EA).Name = "PK01" Then AA1 = "HAVE"
            Next EA
            ' PK01 is taken as the marker for all thirty old columns. Because errors still resume,
            ' a missing PK or ST column is skipped silently instead of stopping the rest.
            If AA1 = "HAVE" Then
                Cat.Tables("TABLE1").Columns.Delete("PK01")
                Cat.Tables("TABLE1").Columns.Delete("PK02")
                Cat.Tables("TABLE1").Columns.Delete("PK03")
                Cat.Tables("TABLE1").Columns.Delete("PK04")
                Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06")
                Cat.Tables("TABLE1").Columns.Delete("PK07")
                Cat.Tables("TABLE1").Columns.Delete("PK08")
                Cat.Tables("TABLE1").Columns.Delete("PK09")
                Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11")
                Cat.Tables("TABLE1").Columns.Delete("PK12")
                Cat.Tables("TABLE1").Columns.Delete("PK13")
                Cat.Tables("TABLE1").Columns.Delete("PK14")
                Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16")
                Cat.Tables("TABLE1").Columns.Delete("PK17")
                Cat.Tables("TABLE1").Columns.Delete("PK18")
                Cat.Tables("TABLE1").Columns.Delete("PK19")
                Cat.Tables("TABLE1").Columns.Delete("PK20")
                Cat.Tables("TABLE1").Columns.Delete("ST01")
                Cat.Tables("TABLE1").Columns.Delete("ST02")
                Cat.Tables("TABLE1").Columns.Delete("ST03")
                Cat.Tables("TABLE1").Columns.Delete("ST04")
                Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06")
                Cat.Tables("TABLE1").Columns.Delete("ST07")
                Cat.Tables("TABLE1").Columns.Delete("ST08")
                Cat.Tables("TABLE1").Columns.Delete("ST09")
                Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If

            ' TAXPCNT is added only when no column of that name exists, so repeated calls leave an
            ' upgraded table unchanged.
            AA1 = ""
            For EA = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(EA).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next EA
            If AA1 <> "HAVE" Then
                ' The column is built detached, with the same type and size as the TAXPCNT
                ' definition used for a new table, and nullable so existing rows can stay empty in
                ' it.
                Dim colTax As New ADOX.Column
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The Jet provider property is set after the append, through the column as it now
                ' belongs to the table; -1 is the COM value for True.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' AA1 is module-level, so it is reset rather than left as "HAVE" for other code that
            ' uses it.
            AA1 = ""
            ' Closing and releasing the connection and catalog here lets the file be opened
            ' elsewhere once the routine returns.
            CatConn.Close()
            CatConn = Nothing : Cat = Nothing
        Else
            ' The error number and text are copied first, so the cleanup calls below cannot
            ' replace them with an error of their own.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing : Cat = Nothing
            ' Zero means the append succeeded and the new table was created. Otherwise error
            ' handling is switched back on so Err.Raise reaches the caller instead of being
            ' absorbed by Resume Next.
            If AppendErrNo <> 0 Then
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub
End Module
