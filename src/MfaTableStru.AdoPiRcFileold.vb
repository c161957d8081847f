Partial Module MfaTableStru
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its only results are the database file and the table
    ''' inside it, and errors raised after On Error Resume Next never reach the caller.
    ''' </summary>
    Public Sub AdoPiRcFileold()
        ' Used as the column position in every loop below. Each loop starts it again at 0 and
        ' stops at Count - 1, so a table with 180 columns is read at positions 0 to 179.
        Dim ii As Double
        ' The path is a plain join of OperDir and the file name, so OperDir must already end with
        ' a path separator. For example, a folder value ending in a backslash gives that folder
        ' followed by PIRECORD.MDB.
        DbsName = OperDir & "PIRECORD.MDB" : TblName = "PIRECORD"
        'ADODB.............................................................
        If Trim(Dir(DbsName)) = "" Then
            ' Dir returns an empty string when no file matches, so this branch runs only when the
            ' database file is absent. The same password goes into the new file, and later opens
            ' must supply it.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create writes a new, empty database file. The catalog is released straight
            ' away, and the routine then opens the file again below, whether it was just created
            ' or already there.
            Cat = New ADOX.Catalog : Cat.Create(strConn) : Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The connection string has to match the password used at creation, or the open fails
        ' here. That failure is not trapped, because On Error Resume Next is not yet in force.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection lets the Tables collection below read and
        ' change the schema of this file.
        Cat.ActiveConnection = CatConn
        ' From here to the end, a failing statement is skipped and Err keeps its number. The
        ' branch at the table append relies on this, because a failed append must not stop the
        ' routine.
        On Error Resume Next
        ' The table object lives only in memory until Cat.Tables.Append. Setting ParentCatalog
        ' first lets the columns and indexes take Jet provider settings before the table is
        ' written.
        tbl = New ADOX.Table : With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Text columns are appended as adVarWChar with the third argument as their maximum
            ' character length, for example 14 for PINUMBER and 60 for CUSTOMER.
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSODR", ADOX.DataTypeEnum.adVarWChar, 14)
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
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)  ' * * * * 20090306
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
            ' These four columns are typed adDate rather than text, unlike DATE above, which is a
            ' 20-character text column.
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
            ' OLN11 through OLN50 add 40 text columns of 80 characters each, one per numbered
            ' line.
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
            '------------------------------------------------------------
            .Columns.Append("FOBA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", ADOX.DataTypeEnum.adDouble, 11)
            '-------------------------------------------------------------
            .Columns.Append("OTPN1", ADOX.DataTypeEnum.adVarWChar, 55) '*
            ' The OTPN, OTDE, OTPI and OTDI groups each hold six 55-character text columns. Each
            ' group is followed by six matching adDouble columns whose names add an A.
            .Columns.Append("OTPN2", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPN3", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPN4", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPN5", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPN6", ADOX.DataTypeEnum.adVarWChar, 55) '*
            '-------------------------------------------------------------
            .Columns.Append("OTPNA1", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPNA2", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPNA3", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPNA4", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPNA5", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPNA6", ADOX.DataTypeEnum.adDouble, 9) '* *
            '-------------------------------------------------------------
            .Columns.Append("OTDE1", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDE2", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDE3", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDE4", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDE5", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDE6", ADOX.DataTypeEnum.adVarWChar, 55) '*
            '-------------------------------------------------------------
            .Columns.Append("OTDEA1", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDEA2", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDEA3", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDEA4", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDEA5", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDEA6", ADOX.DataTypeEnum.adDouble, 9) '* *
            '-------------------------------------------------------------
            .Columns.Append("FOBI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", ADOX.DataTypeEnum.adDouble, 11)
            '-------------------------------------------------------------
            .Columns.Append("OTPI1", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPI2", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPI3", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPI4", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPI5", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTPI6", ADOX.DataTypeEnum.adVarWChar, 55) '*
            '-------------------------------------------------------------
            .Columns.Append("OTPIA1", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPIA2", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPIA3", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPIA4", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPIA5", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTPIA6", ADOX.DataTypeEnum.adDouble, 9) '* *
            '-------------------------------------------------------------
            .Columns.Append("OTDI1", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDI2", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDI3", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDI4", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDI5", ADOX.DataTypeEnum.adVarWChar, 55) '*
            .Columns.Append("OTDI6", ADOX.DataTypeEnum.adVarWChar, 55) '*
            '-------------------------------------------------------------
            .Columns.Append("OTDIA1", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDIA2", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDIA3", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDIA4", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDIA5", ADOX.DataTypeEnum.adDouble, 9) '* *
            .Columns.Append("OTDIA6", ADOX.DataTypeEnum.adDouble, 9) '* *
            '-------------------------------------------------------------
            .Columns.Append("LSTRM", ADOX.DataTypeEnum.adVarWChar, 62)
            .Columns.Append("UDLR", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("SHDT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("VESSEL", ADOX.DataTypeEnum.adVarWChar, 50)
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
            .Columns.Append("INDT", ADOX.DataTypeEnum.adVarWChar, 30)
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
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("ACODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("OTRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            '----------------------------
            .Columns.Append("INDT2", ADOX.DataTypeEnum.adVarWChar, 30)
            ' ADDR2 and LCADC are also added by the upgrade branch, with the same type and
            ' 60-character length. Both places must be kept in step so that new and upgraded
            ' tables match.
            .Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60) '*
            .Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60) '*
            '----------------------------
            .Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5) '* *
            .Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10) '* *
            '----------------------------
            .Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15) '*
            .Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15) '*
            .Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10) '*
            '----------------------------
            .Columns.Append("PIAMT", ADOX.DataTypeEnum.adDouble, 11) '* *
            '----------------------------
            For ii = 0 To .Columns.Count - 1
                ' Assigning adColNullable replaces each column's attributes, so every column
                ' defined above accepts Null. The loop has to follow the last Columns.Append,
                ' because any column appended after it would keep its default attributes.
                .Columns(ii).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index covers one column and takes its name from that column. All four exist
            ' only on a table created here, since the upgrade branch adds no indexes.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")
        End With
        ' This is the point where the table is actually written to the file. If it fails, On Error
        ' Resume Next lets control reach the Err.Number test with the error still recorded.
        Cat.Tables.Append(tbl)
        '------------------------
        If Err.Number = -2147217857 Then
            ' On this path the in-memory definition is discarded and all later work reads the live
            ' table through Cat.Tables. The name PIRECORD is written out literally there, so it
            ' must stay equal to TblName.
            tbl = Nothing
            '--------------------------------------------------------------
            AA1 = ""
            ' The scan compares names exactly against the live table's columns. The flag is set if
            ' any column matches, and the scan runs to the end either way.
            For ii = 0 To CInt(Cat.Tables("PIRECORD").Columns.Count) - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "ADDR2" Then AA1 = "HAVE"
            Next ii
            ' Only ADDR2 is looked up, and LCADC is added together with it. A table that has ADDR2
            ' but no LCADC therefore gets neither column added.
            If AA1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("ADDR2", ADOX.DataTypeEnum.adVarWChar, 60)
                ' The allow zero length property is set to -1, which is True, after the append,
                ' because it is read from the column once that column belongs to the table. These
                ' columns also never get the adColNullable pass used for new tables.
                Cat.Tables("PIRECORD").Columns("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("LCADC", ADOX.DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '---------------------------------------------------
            AA1 = "" : DD1 = ""
            ' The same scan pattern, here flagging with DD1 whether CMISPCNT is already present.
            For ii = 0 To CInt(Cat.Tables("PIRECORD").Columns.Count) - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "CMISPCNT" Then DD1 = "HAVE"
            Next ii
            If DD1 <> "HAVE" Then
                ' Both commission columns are appended only when CMISPCNT is absent, and each one
                ' gets the same zero-length property setting as the text columns.
                Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", ADOX.DataTypeEnum.adDouble, 5)
                Cat.Tables("PIRECORD").Columns("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("CMISAMT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("PIRECORD").Columns("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '---------------------------------
            DD1 = ""
            '--- *****************************
            DD1 = ""
            ' This scan for INSPECTER decides whether the three-column group below is added.
            For ii = 0 To CInt(Cat.Tables("PIRECORD").Columns.Count) - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "INSPECTER" Then DD1 = "HAVE"
            Next ii
            If DD1 <> "HAVE" Then
                ' The three columns are added together only when INSPECTER is missing, so a table
                ' that has INSPECTER but lacks SHIPPING or SHIPOUTDATE is left unchanged.
                Cat.Tables("PIRECORD").Columns.Append("INSPECTER", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("SHIPPING", ADOX.DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("SHIPOUTDATE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("PIRECORD").Columns("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' The flag is cleared here so that DD1 does not hold HAVE when the routine returns.
            DD1 = ""
            '--- *****************************
            AA1 = ""
            ' The check runs the other way from the ones above: finding PK01 triggers removal
            ' rather than addition.
            For ii = 0 To CInt(Cat.Tables("PIRECORD").Columns.Count) - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "PK01" Then AA1 = "HAVE"
            Next ii
            ' Only PK01 is tested, and the deletes that follow remove PK01 through PK20 by name.
            ' If one of those names is absent, that Delete fails and, under On Error Resume Next,
            ' the next Delete still runs.
            If AA1 = "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Delete("PK01")
                Cat.Tables("PIRECORD").Columns.Delete("PK02")
                Cat.Tables("PIRECORD").Columns.Delete("PK03")
                Cat.Tables("PIRECORD").Columns.Delete("PK04")
                Cat.Tables("PIRECORD").Columns.Delete("PK05")
                Cat.Tables("PIRECORD").Columns.Delete("PK06")
                Cat.Tables("PIRECORD").Columns.Delete("PK07")
                Cat.Tables("PIRECORD").Columns.Delete("PK08")
                Cat.Tables("PIRECORD").Columns.Delete("PK09")
                Cat.Tables("PIRECORD").Columns.Delete("PK10")
                Cat.Tables("PIRECORD").Columns.Delete("PK11")
                Cat.Tables("PIRECORD").Columns.Delete("PK12")
                Cat.Tables("PIRECORD").Columns.Delete("PK13")
                Cat.Tables("PIRECORD").Columns.Delete("PK14")
                Cat.Tables("PIRECORD").Columns.Delete("PK15")
                Cat.Tables("PIRECORD").Columns.Delete("PK16")
                Cat.Tables("PIRECORD").Columns.Delete("PK17")
                Cat.Tables("PIRECORD").Columns.Delete("PK18")
                Cat.Tables("PIRECORD").Columns.Delete("PK19")
                Cat.Tables("PIRECORD").Columns.Delete("PK20")
            End If
            ' AA1 is left empty, so no HAVE value remains after the upgrade checks.
            AA1 = ""
            ' The connection is closed before the references are released. Each call therefore
            ' opens and closes its own connection, and none stays open for other code.
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            ' This branch runs whenever Err.Number differs from the tested value, including 0
            ' after a successful table creation. In that case only the in-memory table and the
            ' connection are released.
            tbl = Nothing
            ' This is the same teardown as the upgrade path, so both paths leave CatConn and Cat
            ' empty when the routine returns.
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        End If
    End Sub
End Module
