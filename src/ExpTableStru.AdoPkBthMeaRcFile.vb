' Makes sure a password-protected Jet database exists under the SHIPPING\PKMEA\BTHODR folder of
' DistDir, then tries to add a wide table of thirty repeating record slots to it. Folders are
' created parent first, the .MDB file is created only when absent, and the catalog is then
' reopened through an ADODB connection so the table can be appended. The sub works entirely
' through shared module variables (DistDir, PSWD, DbsName, TblName, strConn, Cat, CatConn, tbl,
' indx0, indx1), so it overwrites whatever values they held. All of these are released before it
' returns.
Imports ADOX
Imports System.IO
Partial Module ExpTableStru
    ''' <summary>
    ''' Takes no arguments. DistDir is joined to "SHIPPING" with no separator added, so it must end
    ''' with a backslash, and the DistDir &amp; "SHIPPING" folder must already exist.
    ''' </summary>
    Public Sub AdoPkBthMeaRcFile()
        ' Dir with the Directory attribute returns an empty string when the folder is missing.
        ' MkDir creates only one level, so PKMEA has to exist before BTHODR is made below it.
        If Trim(Dir(DistDir & "SHIPPING\PKMEA", FileAttribute.Directory)) = "" Then
            MkDir(DistDir & "SHIPPING\PKMEA")
        End If
        If Trim(Dir(DistDir & "SHIPPING\PKMEA\BTHODR", FileAttribute.Directory)) = "" Then
            MkDir(DistDir & "SHIPPING\PKMEA\BTHODR")
        End If
        Dim i As Double
        ' Sets the shared DbsName and TblName, which later steps read. For example, DistDir
        ' "C:\OUT\" gives C:\OUT\SHIPPING\PKMEA\BTHODR\MEARCRD.MDB.
        DbsName = DistDir & "SHIPPING\PKMEA\BTHODR\MEARCRD.MDB" : TblName = "TABLE1"
        ' Creates the database file only on the first run. Creating the catalog makes the empty
        ' file with the PSWD password, and the catalog object is then dropped.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass()
            Cat.Create(strConn)
            Cat = Nothing
        End If
        ' Whether the file is new or already existed, the catalog is bound to an open connection
        ' using the same password. This lets the table append below act on that file.
        Cat = New CatalogClass
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & _
        DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, a failing step does not stop the sub. Execution moves to the next
        ' statement, and Err holds the error number for the check after the append.
        On Error Resume Next
        tbl = New TableClass()
        With tbl
            ' The table is given this catalog as its parent before its columns are defined.
            .ParentCatalog = Cat : .Name = TblName
            ' One integer ITMREC column comes first, followed by thirty numbered groups of four:
            ' PI (14 characters), BTH (2), DPT (2) and a DT date. That makes 1 + 30 × 4 = 121
            ' columns in total.
            With .Columns : .Append("ITMREC", DataTypeEnum.adInteger, 5)
                .Append("PI01", DataTypeEnum.adVarWChar, 14) : .Append("BTH01", DataTypeEnum.adVarWChar, 2) : .Append("DPT01", DataTypeEnum.adVarWChar, 2) : .Append("DT01", DataTypeEnum.adDate, 10)
                .Append("PI02", DataTypeEnum.adVarWChar, 14) : .Append("BTH02", DataTypeEnum.adVarWChar, 2) : .Append("DPT02", DataTypeEnum.adVarWChar, 2) : .Append("DT02", DataTypeEnum.adDate, 10)
                .Append("PI03", DataTypeEnum.adVarWChar, 14) : .Append("BTH03", DataTypeEnum.adVarWChar, 2) : .Append("DPT03", DataTypeEnum.adVarWChar, 2) : .Append("DT03", DataTypeEnum.adDate, 10)
                .Append("PI04", DataTypeEnum.adVarWChar, 14) : .Append("BTH04", DataTypeEnum.adVarWChar, 2) : .Append("DPT04", DataTypeEnum.adVarWChar, 2) : .Append("DT04", DataTypeEnum.adDate, 10)
                .Append("PI05", DataTypeEnum.adVarWChar, 14) : .Append("BTH05", DataTypeEnum.adVarWChar, 2) : .Append("DPT05", DataTypeEnum.adVarWChar, 2) : .Append("DT05", DataTypeEnum.adDate, 10)
                .Append("PI06", DataTypeEnum.adVarWChar, 14) : .Append("BTH06", DataTypeEnum.adVarWChar, 2) : .Append("DPT06", DataTypeEnum.adVarWChar, 2) : .Append("DT06", DataTypeEnum.adDate, 10)
                .Append("PI07", DataTypeEnum.adVarWChar, 14) : .Append("BTH07", DataTypeEnum.adVarWChar, 2) : .Append("DPT07", DataTypeEnum.adVarWChar, 2) : .Append("DT07", DataTypeEnum.adDate, 10)
                .Append("PI08", DataTypeEnum.adVarWChar, 14) : .Append("BTH08", DataTypeEnum.adVarWChar, 2) : .Append("DPT08", DataTypeEnum.adVarWChar, 2) : .Append("DT08", DataTypeEnum.adDate, 10)
                .Append("PI09", DataTypeEnum.adVarWChar, 14) : .Append("BTH09", DataTypeEnum.adVarWChar, 2) : .Append("DPT09", DataTypeEnum.adVarWChar, 2) : .Append("DT09", DataTypeEnum.adDate, 10)
                .Append("PI10", DataTypeEnum.adVarWChar, 14) : .Append("BTH10", DataTypeEnum.adVarWChar, 2) : .Append("DPT10", DataTypeEnum.adVarWChar, 2) : .Append("DT10", DataTypeEnum.adDate, 10)
                .Append("PI11", DataTypeEnum.adVarWChar, 14) : .Append("BTH11", DataTypeEnum.adVarWChar, 2) : .Append("DPT11", DataTypeEnum.adVarWChar, 2) : .Append("DT11", DataTypeEnum.adDate, 10)
                .Append("PI12", DataTypeEnum.adVarWChar, 14) : .Append("BTH12", DataTypeEnum.adVarWChar, 2) : .Append("DPT12", DataTypeEnum.adVarWChar, 2) : .Append("DT12", DataTypeEnum.adDate, 10)
                .Append("PI13", DataTypeEnum.adVarWChar, 14) : .Append("BTH13", DataTypeEnum.adVarWChar, 2) : .Append("DPT13", DataTypeEnum.adVarWChar, 2) : .Append("DT13", DataTypeEnum.adDate, 10)
                .Append("PI14", DataTypeEnum.adVarWChar, 14) : .Append("BTH14", DataTypeEnum.adVarWChar, 2) : .Append("DPT14", DataTypeEnum.adVarWChar, 2) : .Append("DT14", DataTypeEnum.adDate, 10)
                .Append("PI15", DataTypeEnum.adVarWChar, 14) : .Append("BTH15", DataTypeEnum.adVarWChar, 2) : .Append("DPT15", DataTypeEnum.adVarWChar, 2) : .Append("DT15", DataTypeEnum.adDate, 10)
                .Append("PI16", DataTypeEnum.adVarWChar, 14) : .Append("BTH16", DataTypeEnum.adVarWChar, 2) : .Append("DPT16", DataTypeEnum.adVarWChar, 2) : .Append("DT16", DataTypeEnum.adDate, 10)
                .Append("PI17", DataTypeEnum.adVarWChar, 14) : .Append("BTH17", DataTypeEnum.adVarWChar, 2) : .Append("DPT17", DataTypeEnum.adVarWChar, 2) : .Append("DT17", DataTypeEnum.adDate, 10)
                .Append("PI18", DataTypeEnum.adVarWChar, 14) : .Append("BTH18", DataTypeEnum.adVarWChar, 2) : .Append("DPT18", DataTypeEnum.adVarWChar, 2) : .Append("DT18", DataTypeEnum.adDate, 10)
                .Append("PI19", DataTypeEnum.adVarWChar, 14) : .Append("BTH19", DataTypeEnum.adVarWChar, 2) : .Append("DPT19", DataTypeEnum.adVarWChar, 2) : .Append("DT19", DataTypeEnum.adDate, 10)
                .Append("PI20", DataTypeEnum.adVarWChar, 14) : .Append("BTH20", DataTypeEnum.adVarWChar, 2) : .Append("DPT20", DataTypeEnum.adVarWChar, 2) : .Append("DT20", DataTypeEnum.adDate, 10)
                .Append("PI21", DataTypeEnum.adVarWChar, 14) : .Append("BTH21", DataTypeEnum.adVarWChar, 2) : .Append("DPT21", DataTypeEnum.adVarWChar, 2) : .Append("DT21", DataTypeEnum.adDate, 10)
                .Append("PI22", DataTypeEnum.adVarWChar, 14) : .Append("BTH22", DataTypeEnum.adVarWChar, 2) : .Append("DPT22", DataTypeEnum.adVarWChar, 2) : .Append("DT22", DataTypeEnum.adDate, 10)
                .Append("PI23", DataTypeEnum.adVarWChar, 14) : .Append("BTH23", DataTypeEnum.adVarWChar, 2) : .Append("DPT23", DataTypeEnum.adVarWChar, 2) : .Append("DT23", DataTypeEnum.adDate, 10)
                .Append("PI24", DataTypeEnum.adVarWChar, 14) : .Append("BTH24", DataTypeEnum.adVarWChar, 2) : .Append("DPT24", DataTypeEnum.adVarWChar, 2) : .Append("DT24", DataTypeEnum.adDate, 10)
                .Append("PI25", DataTypeEnum.adVarWChar, 14) : .Append("BTH25", DataTypeEnum.adVarWChar, 2) : .Append("DPT25", DataTypeEnum.adVarWChar, 2) : .Append("DT25", DataTypeEnum.adDate, 10)
                .Append("PI26", DataTypeEnum.adVarWChar, 14) : .Append("BTH26", DataTypeEnum.adVarWChar, 2) : .Append("DPT26", DataTypeEnum.adVarWChar, 2) : .Append("DT26", DataTypeEnum.adDate, 10)
                .Append("PI27", DataTypeEnum.adVarWChar, 14) : .Append("BTH27", DataTypeEnum.adVarWChar, 2) : .Append("DPT27", DataTypeEnum.adVarWChar, 2) : .Append("DT27", DataTypeEnum.adDate, 10)
                .Append("PI28", DataTypeEnum.adVarWChar, 14) : .Append("BTH28", DataTypeEnum.adVarWChar, 2) : .Append("DPT28", DataTypeEnum.adVarWChar, 2) : .Append("DT28", DataTypeEnum.adDate, 10)
                .Append("PI29", DataTypeEnum.adVarWChar, 14) : .Append("BTH29", DataTypeEnum.adVarWChar, 2) : .Append("DPT29", DataTypeEnum.adVarWChar, 2) : .Append("DT29", DataTypeEnum.adDate, 10)
                .Append("PI30", DataTypeEnum.adVarWChar, 14) : .Append("BTH30", DataTypeEnum.adVarWChar, 2) : .Append("DPT30", DataTypeEnum.adVarWChar, 2) : .Append("DT30", DataTypeEnum.adDate, 10)
                ' Runs over column indexes 0 to 120 and marks every column nullable, so a row can
                ' leave any of its thirty slots empty.
                For i = 0 To tbl.Columns.Count - 1 : .Item(i).Attributes = ColumnAttributesEnum.adColNullable : Next
            End With
            ' Index PINOBTH covers only the first slot's PI01 and BTH01 pair. None of the other
            ' twenty-nine groups is indexed.
            indx0 = New IndexClass
            With indx0 : .Name = "PINOBTH" : .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("BTH01", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            ' Index PINO covers PI01 on its own, for lookups by that value without BTH01.
            indx1 = New IndexClass
            With indx1 : .Name = "PINO" : .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 0) : End With
            tbl.Indexes.Append(indx1)
        End With
        ' The table and its two indexes are written to the database only at this point. If TABLE1
        ' cannot be appended, for example on a later call against the same file, the sub continues
        ' because of the earlier resume setting.
        Cat.Tables.Append(tbl)
        ' Whatever error number is left, the table, connection and catalog are released in the
        ' same way. The open connection is closed before its reference is cleared.
        If Err.Number = -2147217857 Then
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        End If
    End Sub
End Module
