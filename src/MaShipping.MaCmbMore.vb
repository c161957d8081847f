''' <summary>
''' Makes sure the CMBMORE.MDB database under MaPkDir holds a PIRECORD table with the current
''' 216-column layout. It creates the file and the table when they are absent and widens older
''' tables in place. MaCmbMore first creates a password-protected Jet file if none exists, then
''' builds the full table definition in memory through ADOX and tries to append it. Errors are
''' suppressed from that point, and the error number the append leaves decides the path. On the
''' tested code, the sub counts the existing table's fields and adds the newest columns so older
''' copies reach the same layout. Both branches end by closing the catalog's connection and
''' releasing the catalog and table objects.
''' </summary>
Module MaShipping

    ''' <summary>
    ''' MaCmbMore takes no arguments and reads MaPkDir and PSWD for the path and password. With a
    ''' table that already has 216 fields, neither field-count branch runs, so calling it again
    ''' leaves a current table unchanged.
    ''' </summary>
    Public Sub MaCmbMore()
        ' DbsName and TblName are filled here and read by the creation and table-building steps
        ' below, although the upgrade branch spells out the path and "PIRECORD" again.
        ExpTableStru.DbsName = MaPkDir & "CMBMORE.MDB"
        ExpTableStru.TblName = "PIRECORD"

        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when missing and an existing file is never recreated or emptied.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password in this creation string becomes the file's database password, which is
            ' why the catalog connection and the upgrade connection below both pass PSWD again.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass()
            ' Create writes the empty .mdb, and the catalog is dropped right after because the
            ' table work below uses a fresh catalog bound to the existing file.
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        ' Assigning a connection string makes ADOX open its own connection. That connection is
        ' what the CType casts close at the end and what the column copy in the upgrade branch
        ' reuses.
        Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0" & _
                               ";data source=" & ExpTableStru.DbsName & _
                               ";Jet OLEDB:Database Password=" & PSWD & ";"
        ' From here every failure is swallowed and execution continues with the next line. The
        ' code therefore relies on Err.Number after the table append rather than on exceptions,
        ' and errors in later steps, including the upgrade, also pass without notice.
        On Error Resume Next
        ' The table definition is built in memory first; nothing is written to the file until
        ' Cat.Tables.Append.
        tbl = New ADOX.TableClass()
        With tbl
            ' ParentCatalog binds the table to the open catalog so provider-specific column
            ' properties can be reached before the table is appended.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The appends below define 216 columns in this order. The field counts tested after
            ' the append (213 and 215) are measured against this list, so adding, removing or
            ' reordering columns here changes which stored layouts the upgrade recognizes.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' DATE is a 20-character text column, unlike the four adDate columns ODRDTE through
            ' NDELDTE further down.
            .Columns.Append("DATE", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CUSTOMER", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("TLE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ADDRESS", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", ADOX.DataTypeEnum.adVarWChar, 60)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TERMS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PTERM", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HEAD", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPN1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDE1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDEA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("FOBI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTPI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDI1", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI2", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI3", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI4", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI5", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI6", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9)
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHPRT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TRSPT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESTN", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("LCID", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LCOPDT", ADOX.DataTypeEnum.adVarWChar, 51)
            .Columns.Append("LCBK", ADOX.DataTypeEnum.adVarWChar, 55)
            .Columns.Append("LIDMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INT11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("BLNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKGS1", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKCBC", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTCBC", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKINV", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("WTINV", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKNOS", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("LCNO", ADOX.DataTypeEnum.adVarWChar, 25)
            .Columns.Append("BCTRM", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BCTM1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BCTM2", ADOX.DataTypeEnum.adVarWChar, 40)
            ' BATCH, ACODR and INSUR are the last three columns and are exactly the ones the
            ' upgrade branch adds, so a stored table with 213 fields is this layout minus these
            ' three.
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)

            Dim i As Integer
            ' Attributes is assigned, not combined, so every column ends with adColNullable as its
            ' sole attribute and a row may leave any column null.
            For i = 0 To tbl.Columns.Count - 1
                tbl.Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' The index spans PINUMBER then BATCH. No Unique or PrimaryKey setting is made here,
            ' so the pair is indexed for lookup without being declared unique.
            indx0 = New ADOX.IndexClass()
            With indx0
                .Name = "CMBMORE"
                ' Only the column name matters for an index column; it must match a column
                ' appended to the table above.
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            .Indexes.Append(indx0)
        End With

        ' When the file already holds PIRECORD this append fails. With errors suppressed, the
        ' failure shows only in Err.Number, which the next test reads.
        Cat.Tables.Append(tbl)


        ' This error code selects the path that opens and inspects the existing PIRECORD table. A
        ' successful append, as on a freshly created file, or any other error goes to the Else
        ' branch, which only releases objects.
        If Err.Number = -2147217857 Then
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")
            ' Mdb10 ends with a semicolon so that, joined below, it closes the Data Source part
            ' before the password part, giving "...CMBMORE.MDB;Jet OLEDB:Database Password=...".
            Mdb10 = MaPkDir & "CMBMORE.MDB;"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' 2 is adUseServer. Together with 1, 3 and 512 on the Open below (adOpenKeyset,
            ' adLockOptimistic, adCmdTableDirect), these match the named constants used when the
            ' recordset is reopened for the column copy.
            Rs10.CursorLocation = 2

            SqlString10 = "PIRECORD"
            Rs10.Open(SqlString10, Conn10, 1, 3, 512)

            ' Only the number of fields is kept; it identifies which earlier layout the stored
            ' table has.
            DD = Rs10.Fields.Count()

            ' Both objects are closed before the catalog alters the table, so this connection
            ' holds no open recordset on PIRECORD during the schema changes.
            Rs10.Close()
            Conn10.Close()

            ' 213 fields means none of BATCH, ACODR and INSUR exists yet. Appending all three
            ' gives 216, and since new columns start empty, no data needs copying.
            If DD = 213 Then
                ' On a table already in the catalog, each Columns.Append changes the stored table
                ' at once, with no separate save step.
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                ' -1 is the COM value for True, so the column accepts empty strings as well as
                ' nulls.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            ElseIf DD = 215 Then
                ' ACODR and INSUR keep their stored values under temporary names until they are
                ' copied into the re-added columns.
                Cat.Tables("PIRECORD").Columns("ACODR").Name = "ACODR0"
                Cat.Tables("PIRECORD").Columns("INSUR").Name = "INSUR0"
                ' This branch expects ACODR and INSUR to exist. Appending all three after the
                ' renames puts BATCH ahead of ACODR and INSUR, the order the fresh layout uses.
                ' The count goes 215 + 3 = 218, then back to 216 once the two temporary columns
                ' are deleted.
                Cat.Tables("PIRECORD").Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ' The recordset is reopened on the catalog's own connection because Conn10 is
                ' closed. It has to be opened after the appends so the new columns appear in its
                ' Fields.
                Rs10.Open(SqlString10, Cat.ActiveConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Testing State first means that if the open failed under Resume Next, the loop is
                ' skipped rather than reading a closed recordset; an empty table also ends the
                ' loop at EOF immediately.
                Do While Rs10.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not Rs10.EOF
                    Rs10.Fields("ACODR").Value = Rs10.Fields("ACODR0").Value
                    Rs10.Fields("INSUR").Value = Rs10.Fields("INSUR0").Value
                    ' Each row is written back with its own Update before moving on, so the copy
                    ' proceeds one record at a time.
                    Rs10.Update()
                    Rs10.MoveNext()
                Loop
                Rs10.Close()
                ' The temporary columns are deleted after the copy loop; until then they hold the
                ' stored ACODR and INSUR values.
                Cat.Tables("PIRECORD").Columns.Delete("ACODR0")
                Cat.Tables("PIRECORD").Columns.Delete("INSUR0")
            End If
            ' The upgrade branch ends with the same cleanup as the Else branch: the catalog's
            ' connection is closed and the object references are released.
            tbl = Nothing
            ' ActiveConnection was set from a string, so the catalog holds an ADODB.Connection it
            ' opened itself; closing it ends the catalog's hold on the file.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached after a successful append, as on a fresh file, or after any error other than
            ' the one tested; no upgrade is attempted either way.
            tbl = Nothing
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub


End Module
