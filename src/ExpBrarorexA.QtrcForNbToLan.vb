' Makes sure the Jet database OPERATE\QTRECORD.MDB under LanDir exists and holds a QTRECORD table
' with the 67-column layout defined below. A missing file is first created empty, protected by
' PSWD. The catalog is then bound to a password connection and the full table definition is
' appended. If that append fails with one specific error code, the existing table is inspected
' through a second connection and INSUR is added when only 66 fields are present; otherwise the
' connection is closed and ExpTableStru.FirstOPenFile is called. The module-level ExpTableStru,
' LanDir, PSWD, Cat, CatConn, tbl, Conn10 and Rs10 carry this state.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office
Partial Module ExpBrarorexA
      
    Sub QtrcForNbToLan()
        ' The path and table name are stored on ExpTableStru so that FirstOPenFile, called at the
        ' end, works on the same file and table.
        ExpTableStru.DbsName = LanDir & "OPERATE\QTRECORD.MDB"
        ExpTableStru.TblName = "QTRECORD"
        ' Dir returns an empty string when no file matches, so only a missing database file is
        ' created here; an existing file is never recreated or emptied.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The password goes into the create string so that the new file is protected by PSWD,
            ' which every later open here supplies.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' Stays in force for the rest of the procedure, so failures in the column, index, table
        ' and recordset calls below do not stop it; only the error number tested after the table
        ' append chooses a path.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            'PURCHASE ORDER NO COLUMNS
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14) 'create COLUMNS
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
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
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
            ' INSUR is the 67th and last column, which is why an existing table with 66 fields is
            ' taken to be missing only this column.
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)

            ' Runs over every appended column and replaces its attributes with adColNullable, so
            ' no column requires a value when rows are inserted.
            For iCnt As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(iCnt).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index has the same name as the single column it covers.
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("TLE", "TLE")
            .Indexes.Append("ODRDTE", "ODRDTE")
        End With
        ' The result of this append is read through the error number right below, which decides
        ' between upgrading an existing table and finishing a new one.
        Cat.Tables.Append(tbl) 'ADD TABLE IN DATABASE
        ' Only this error code leads to the column check; any other error, or none, takes the Else
        ' path.
        If Err.Number = -2147217857 Then
            '---------ADD COLUMNS IN IF NOT CREATE---------
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")
            mdb10 = LanDir & "OPERATE\QTRECORD.MDB"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb10 & ";Jet OLEDB:Database Password=" & PSWD & ";")
            Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString10 = "QTRECORD"
            ' Opened through a separate late-bound connection only to count the existing table's
            ' fields, then closed again before the catalog changes the table.
            Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect) 'TABLE
            DD = Rs10.Fields.Count
            Rs10.Close()
            Conn10.Close()
            ' With 66 fields INSUR is appended, giving 67; a table with 67 fields, or any other
            ' count, is left as it is.
            If DD = 66 Then
                Dim colInsur As New ADOX.Column
                colInsur.Name = "INSUR"
                colInsur.Type = ADOX.DataTypeEnum.adDouble
                colInsur.DefinedSize = 8
                colInsur.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' The table is looked up by the literal name QTRECORD, the same value set in
                ' ExpTableStru.TblName above.
                Cat.Tables("QTRECORD").Columns.Append(colInsur)
            End If
            '----------------------------------------------------
            tbl = Nothing
            ' On this path FirstOPenFile is not called; only the catalog objects are released.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Called after the catalog connection is closed and released.
            ExpTableStru.FirstOPenFile()
        End If


    End Sub

  
End Module
