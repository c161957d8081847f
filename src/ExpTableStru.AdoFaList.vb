' Makes sure the FCTYLIST database file in OFctyDir exists and holds an FCTYLIST table with the
' current column layout. A missing file is first created through ADOX with the PSWD password. A
' full table definition is then built and appended to the catalog while On Error Resume Next is in
' force. If that append reports error &H80040E3F, the code instead inspects the FCTYLIST table
' already in the catalog and adds any missing column groups, each detected by one marker column.
' On any other outcome it closes the connection and calls FirstOPenFile.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports ADODB
Imports ADOX
Partial Module ExpTableStru
    ''' <summary>
    ''' Uses the shared variables DbsName, TblName, Cat, CatConn, tbl and FF1 rather than locals, so
    ''' their values are left changed for other code in the module. Every path ends with CatConn
    ''' closed and both CatConn and Cat set to Nothing.
    ''' </summary>
    Public Sub AdoFaList()
        ' The folder and file name are joined with no separator, so OFctyDir must already end with
        ' one. For example, "C:\Data\" gives "C:\Data\FCTYLIST.MDB".
        DbsName = OFctyDir & "FCTYLIST.MDB"
        TblName = "FCTYLIST"
        ' Dir returns an empty string when no file matches the path, so only a missing database is
        ' created here. An existing file is never recreated or overwritten.
        If Trim(Dir(DbsName)) = "" Then
            ' The connection string carries PSWD as the database password. The same password must
            ' be used when the file is reopened below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. It is closed
            ' here so the file can be reopened cleanly through CatConn.
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If
        ' A fresh catalog is bound to an explicitly opened Connection, so both branches below can
        ' close that same connection by name.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine. Err keeps the last error number, and the
        ' test after Cat.Tables.Append reads it. Failures in column or index setup are therefore
        ' not raised either.
        On Error Resume Next
        tbl = New ADOX.Table
        Dim j As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' For adVarWChar columns the last argument is the maximum length in characters. The
            ' upgrade branch appends RMK01–RMK30, NAME2, ADD3, ADD4, CSTDLR, CFTCBM, CNTYCODE and
            ' TAXRATE again with the same types and sizes. Any change to those columns here has to
            ' be repeated there, or old and new files will differ.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("REGISNBR", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("PROD", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBTEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBTEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBEMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBEMAIL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBOPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO5", ADOX.DataTypeEnum.adVarWChar, 1)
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
            .Columns.Append("NAME2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CNTYCODE", ADOX.DataTypeEnum.adVarWChar, 3)
            ' TAXRATE is the one non-text column. It is appended later with the same type and size
            ' value 7.
            .Columns.Append("TAXRATE", ADOX.DataTypeEnum.adDouble, 7)  '營業稅
            ' The loop runs from zero to Count − 1 because Item is zero-based. It marks each
            ' column above as nullable, so a row can be inserted with any field left unset.
            For j = 0 To tbl.Columns.Count - 1
                .Columns.Item(j).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next j
            ' Each of the five indexes covers one column and is named after it. They are added
            ' before the table is appended, so they are created together with it.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
            .Indexes.Append("TEL1", "TEL1")
        End With
        ' This append is the step whose error number picks the branch below. With no error, the
        ' new table and indexes are in the file.
        Cat.Tables.Append(tbl)
        ' This branch works on the FCTYLIST table already present in the catalog, not on tbl.
        If (Err.Number = &H80040E3F) Then
            ' The definition built above is not used on this path, so it is discarded.
            tbl = Nothing
            FF1 = ""
            ' Scans every column name for the marker RMK01, and FF1 becomes "HAVE" on a match.
            ' Only the marker is checked. If RMK01 exists, the whole RMK01–RMK30 group is skipped
            ' even when later RMK columns are absent.
            For j = 0 To Cat.Tables("FCTYLIST").Columns.Count - 1
                If Cat.Tables("FCTYLIST").Columns(j).Name = "RMK01" Then FF1 = "HAVE"
            Next j
            If FF1 <> "HAVE" Then
                Cat.Tables("FCTYLIST").Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
                ' Setting "allow zero length" to −1 (True) lets the column store an empty string
                ' as well as Null. It is set right after each append because the property is
                ' reached through the column just added.
                Cat.Tables("FCTYLIST").Columns("RMK01").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK02").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK03").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK04").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK05").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK06").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK07").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK08").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK09").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK10").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK11").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK12").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK13").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK14").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK15").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK16").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK17").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK18").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK19").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK20").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK21").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK22").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK23").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK24").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK25").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK26").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK27").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK28").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK29").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("FCTYLIST").Columns("RMK30").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' FF1 must be reset before each scan. Otherwise a "HAVE" left over from the RMK01 scan
            ' would make the NAME2 group look present and skip it.
            FF1 = ""
            FF1 = ""
            ' NAME2 marks the group NAME2, ADD3, ADD4. For example, a table whose columns end at
            ' RMK30 has no NAME2, so these three columns are appended here. The later CSTDLR and
            ' TAXRATE scans then run over the enlarged column list.
            For j = 0 To Cat.Tables("FCTYLIST").Columns.Count - 1
                If Cat.Tables("FCTYLIST").Columns(j).Name = "NAME2" Then FF1 = "HAVE"
            Next j
            If FF1 <> "HAVE" Then
                Cat.Tables("FCTYLIST").Columns.Append("NAME2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("FCTYLIST").Columns("NAME2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("ADD3", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("FCTYLIST").Columns("ADD3").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("ADD4", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("FCTYLIST").Columns("ADD4").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            ' CSTDLR marks the group CSTDLR, CFTCBM, CNTYCODE, with lengths 3, 1 and 3 as in the
            ' full definition.
            For j = 0 To Cat.Tables("FCTYLIST").Columns.Count - 1
                If Cat.Tables("FCTYLIST").Columns(j).Name = "CSTDLR" Then FF1 = "HAVE"
            Next j
            ' Groups are added in the same order as in the full definition. A table missing all of
            ' them therefore ends with its columns in the same order as a newly built one.
            If FF1 <> "HAVE" Then
                Cat.Tables("FCTYLIST").Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables("FCTYLIST").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("FCTYLIST").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("FCTYLIST").Columns.Append("CNTYCODE", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables("FCTYLIST").Columns("CNTYCODE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            ' TAXRATE is checked on its own, as the last group in the layout.
            For j = 0 To Cat.Tables("FCTYLIST").Columns.Count - 1
                If Cat.Tables("FCTYLIST").Columns(j).Name = "TAXRATE" Then FF1 = "HAVE"
            Next j
            If FF1 <> "HAVE" Then
                ' Same type and size value as in the full definition, so upgraded and newly
                ' created files agree on this column.
                Cat.Tables("FCTYLIST").Columns.Append("TAXRATE", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables("FCTYLIST").Columns("TAXRATE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            BB1 = Cat.Tables("FCTYLIST").Columns.Count
            BB1 = ""
            ' Both paths close the connection before releasing it.
            CatConn.Close()
            ' Releasing both references after closing leaves no open handle on the database file
            ' once the routine returns.
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This path is reached when the table append succeeded, or when it failed with any
            ' error number other than the one tested above. In either case the unused definition
            ' is dropped and the connection is closed.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' FirstOPenFile runs only on this path and only after the connection is closed. The
            ' upgrade path returns without calling it.
            FirstOPenFile()
        End If
    End Sub
End Module
