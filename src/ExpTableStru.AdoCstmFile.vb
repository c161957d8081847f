' Makes sure a password-protected Jet database, named from OCstmDir and MCSTM, exists and holds a
' TABLE1 with the column layout built below. AdoCstmFile creates the .MDB through an ADOX catalog
' when Dir finds no file, and records the outcome in HaveMdb. It then reopens the file through a
' separate ADODB connection bound to a new catalog and tries to append a freshly defined TABLE1.
' When that append fails with the one error number checked below, the Sub adds whichever later
' columns the stored table lacks. FirstOPenFile is called only after a table has just been
' appended, and each exit after the append closes CatConn and releases the catalog.
Partial Module ExpTableStru

    ''' <summary>
    ''' DbsName, TblName, Cat, CatConn, tbl, HaveMdb and FF1 are not declared in this Sub, so each
    ''' call overwrites values that other code in the module can see.
    ''' </summary>
    Sub AdoCstmFile()
        ' The path is built by plain concatenation, so OCstmDir must already end with a separator;
        ' for example, OCstmDir "C:\D\" and MCSTM "X1" give "C:\D\X1.MDB".
        DbsName = OCstmDir + MCSTM + ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so an empty trimmed result
        ' means the database has to be created first.
        If Trim(Dir(DbsName)) = "" Then
            ' The creation string carries the same provider and password as the open string
            ' further down, so the file made here can be opened by it.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file, and it is
            ' closed here before the file is opened again through CatConn.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            ' "N" marks a file created on this call and "Y" one that already existed; within this
            ' Sub the flag is only set, never read.
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If
        ' Errors are not yet passed over at this point, so a failed open raises straight to the
        ' caller before any table work starts.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Stays in force for the rest of the Sub, so failures while building the table below are
        ' passed over; failures of the table append and the upgrade appends go to AppendFailed.
        On Error Resume Next
        ' The table is built as a detached definition, and nothing reaches the file until
        ' Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("CODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("DESE1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESE10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PIQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TPQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TSQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("HQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("HCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HUDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("LQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("LCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("LUDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PUDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ORAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("OQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("OCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("OUDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("HFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("HCOST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("HFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("HQNTY", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("HPACK", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("HNW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("HGW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("HCDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("LFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("LCOST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("LFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LQNTY", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("LPACK", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("LNW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("LGW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("LCDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PCOST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("PFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PQNTY", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("PPACK", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("PNW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("PGW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("PCDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("OFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("OCOST", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("OFCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OQNTY", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("OPACK", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("ONW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("OGW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("OCDTE", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("CMISON", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)

            ' These last seven columns, BARCODENBR through PFCRY, are the ones the upgrade path
            ' adds to a stored table, with the same types and sizes; a column added to this list
            ' must also be added there, or tables built before it will never get it.
            .Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("SPMARKCSTM", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("HFRAT", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("HFCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("LFRAT", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("LFCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PFRAT", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("PFCRY", ADOX.DataTypeEnum.adVarWChar, 3)

            Dim i As Double
            ' Every column is marked nullable so rows can be stored without filling each field;
            ' under On Error Resume Next a column that rejects the attribute is skipped without
            ' notice.
            For i = 0 To .Columns.Count - 1
                tbl.Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index takes the name of the single column it covers, and none is declared
            ' unique, so duplicate NBR, OURNBR or PINBR values are allowed.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("PINBR", "PINBR")
        End With
        ' Errors from building the definition are cleared so that the check after the append sees
        ' only the append's own result.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Only this error number leads to the upgrade path for an existing table. Any other error
        ' from the table append goes to AppendFailed, which releases the connection and raises it.
        If Err.Number <> 0 And Err.Number <> -2147217857 Then GoTo AppendFailed
        ' On this path the new definition is dropped, and the table already in the catalog is
        ' looked up by name for each check.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' FF1 serves as the found flag for each scan: it becomes "HAVE" when a column name
            ' matches, and any other value means the column is missing.
            FF1 = ""
            Dim i As Double
            ' The columns are reread from the catalog on every scan, so a column appended by an
            ' earlier block is seen by the later ones.
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "BARCODENBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Err.Clear()
                ' The column goes straight onto the stored table; if a later append fails, the
                ' columns added before it stay in the file when AppendFailed raises.
                Cat.Tables("TABLE1").Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
                If Err.Number <> 0 Then GoTo AppendFailed
                ' Setting the property comes after the error check, so a failure here is passed
                ' over by On Error Resume Next and does not reach AppendFailed.
                Cat.Tables("TABLE1").Columns("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "NCMNBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "SPMARKCSTM" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("SPMARKCSTM", ADOX.DataTypeEnum.adVarWChar, 30)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("SPMARKCSTM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            FF1 = ""
            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "HFRAT" Then
                    FF1 = "HAVE"
                End If
            Next
            ' Only HFRAT is checked, and its absence adds all six columns from HFRAT to PFCRY
            ' together; a table that has HFRAT but lacks one of the others is left unchanged.
            If FF1 <> "HAVE" Then
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("HFRAT", ADOX.DataTypeEnum.adInteger, 7)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("HFRAT").Properties("Jet OLEDB:allow zero length").Value = -1
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("HFCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("HFCRY").Properties("Jet OLEDB:allow zero length").Value = -1
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("LFRAT", ADOX.DataTypeEnum.adInteger, 7)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("LFRAT").Properties("Jet OLEDB:allow zero length").Value = -1
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("LFCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("LFCRY").Properties("Jet OLEDB:allow zero length").Value = -1
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("PFRAT", ADOX.DataTypeEnum.adInteger, 7)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("PFRAT").Properties("Jet OLEDB:allow zero length").Value = -1
                Err.Clear()
                Cat.Tables("TABLE1").Columns.Append("PFCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                If Err.Number <> 0 Then GoTo AppendFailed
                Cat.Tables("TABLE1").Columns("PFCRY").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""

            ' The upgrade path closes its own connection and leaves here, so FirstOPenFile is
            ' never called for a table that was already in the file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If
        ' Reaching this line means the append raised no error at all, since every nonzero result
        ' either jumped to AppendFailed or took the upgrade path above.
        tbl = Nothing
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        ' Reached only when TABLE1 was just appended to the catalog.
        Call FirstOPenFile()
        Exit Sub
AppendFailed:
        ' The number and description are copied before error handling is switched back and the
        ' cleanup runs, so the error raised below is the one from the failed append.
        Dim failNumber As Integer = Err.Number
        Dim failText As String = Err.Description
        ' With errors raising again, a failure while closing the connection is no longer passed
        ' over and reaches the caller in place of the saved error.
        On Error GoTo 0
        tbl = Nothing
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        ' The caller receives the original number and text only after the connection is closed and
        ' the catalog and table are released.
        Err.Raise(failNumber, , failText)
    End Sub
    Sub Cs2ToCs2()
    End Sub

End Module
