' Builds an Access database file that holds one fixed-layout table, through an ADOX catalog. It
' creates the folder and the file only when they are missing, then adds the table. The routine
' reads its folder and password from shared module state. It also leaves its working values there:
' the file path, table name, catalog, connection and table objects, which it sets to Nothing
' before returning. Order matters: the folder must exist before the file, the file before the
' connection opens, and the table with its indexes must be fully defined before it is appended.
Imports System.Data.OleDb
Imports System.Windows.Forms.Form
Imports ADOX
Imports adodb

Partial Module ExpTableStru


    ''' <summary>
    ''' Can be called on every run. Folder and file are only made when absent, and an error while
    ''' appending the table does not stop the routine. Nothing is returned, so callers see only the
    ''' file on disk.
    ''' </summary>
    Public Sub AdoMeaRcFile()
        ' Loop counter for the column-attribute pass below, running from 0 to the column count
        ' minus one, which is 0 to 120 for this layout.
        Dim f As Double

        ' Dir returns an empty string when the path is not found, so the folder is created only on
        ' first use. MkDir makes a single level, so DistDir must already exist and end with a path
        ' separator for the joined path to be valid.
        If Trim(Dir(DistDir + "SHIPPING\PIMEA", vbDirectory)) = "" Then
            MkDir(DistDir + "SHIPPING\PIMEA")
        End If
        ' DbsName and TblName are not declared in this sub, so other code in the module can read
        ' the path and table name after this call.
        DbsName = DistDir + "SHIPPING\PIMEA\MEARCRD.MDB"
        TblName = "TABLE1"
        ' Only a missing file is created. An existing file is reused as it is, with whatever
        ' tables it already holds.
        If Trim(Dir(DbsName)) = "" Then
            ' The PSWD value becomes the password of the new file, so every later open, including
            ' the one below, must pass the same value.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";"    'Jet ADO Connection
            Cat = New CatalogClass
            ' Catalog.Create writes the empty .MDB file. This catalog is then released, and a
            ' fresh catalog is bound to an explicit connection afterwards.
            Cat.Create(strConn)

            Cat = Nothing

        End If
        ' Both the new-file and existing-file cases reach this point. A catalog is attached to an
        ' open ADO connection so that table definitions can be appended to the file.
        Cat = New CatalogClass
        CatConn = New adodb.ConnectionClass
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" + DbsName + ";Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        '---------------------
        On Error Resume Next
        ' The error handler set just above stays active for the rest of the sub. Any failure from
        ' here on, such as appending a table that already exists, is skipped, and execution
        ' continues with the next statement.
        tbl = New TableClass
        With tbl
            ' ParentCatalog links the table to the open catalog before any columns or indexes are
            ' defined on it.
            .ParentCatalog = Cat
            .Name = TblName

            '-------
            '---------------------------------------------------------
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH01", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT01", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI02", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH02", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT02", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI03", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH03", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT03", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI04", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH04", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT04", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI05", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH05", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT05", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI06", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH06", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT06", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI07", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH07", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT07", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI08", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH08", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT08", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI09", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH09", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT09", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI10", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH10", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT10", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI11", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH11", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT11", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT11", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI12", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH12", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT12", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT12", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI13", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH13", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT13", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT13", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI14", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH14", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT14", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT14", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI15", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH15", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT15", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT15", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI16", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH16", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT16", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT16", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI17", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH17", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT17", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT17", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI18", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH18", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT18", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT18", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI19", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH19", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT19", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT19", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI20", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH20", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT20", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT20", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI21", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH21", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT21", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT21", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI22", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH22", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT22", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT22", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI23", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH23", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT23", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT23", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI24", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH24", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT24", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT24", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI25", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH25", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT25", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT25", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI26", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH26", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT26", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT26", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI27", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH27", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT27", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT27", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI28", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH28", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT28", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT28", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("PI29", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH29", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT29", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT29", ADOX.DataTypeEnum.adDate, 10)

            ' This is the last group. Adding another means appending four more columns with the
            ' next suffix, and the nullable loop below picks them up through Columns.Count without
            ' any change.
            .Columns.Append("PI30", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("BTH30", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DPT30", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("DT30", ADOX.DataTypeEnum.adDate, 10)

            ' Visits every column appended above, 121 of them, and marks each one nullable, so a
            ' row may leave any group or the numeric column empty.
            For f = 0 To tbl.Columns.Count - 1
                .Columns(f).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Both indexes begin with PI01, so only the first group is covered by an index. The
            ' other twenty-nine groups have none.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINOBTH"
                ' The type is omitted and the defined size is 0, so each entry refers by name to a
                ' column already defined on the table. Unique and PrimaryKey are never set, so
                ' both indexes keep the ADOX defaults for those properties.
                .Columns.Append("PI01",  , 0)
                .Columns.Append("BTH01",  , 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                ' A second index on PI01 alone, alongside the two-column PINOBTH index on PI01 and
                ' BTH01.
                .Name = "PINO"
                .Columns.Append("PI01",  , 0)

            End With
            tbl.Indexes.Append(indx1)
            '---------------------------------------------------------


        End With
        ' Appending the table is the step that writes the columns and both indexes into the file.
        ' Until this call, the definition exists only in memory.
        Cat.Tables.Append(tbl)
        ' Err.Number is compared with one specific value, but both branches do the same thing.
        ' They release the table, close the connection and drop the catalog, so cleanup happens
        ' whether or not the append raised an error.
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
        ' The error handler remains in effect until the sub exits, and no value or status is
        ' handed back to the caller.
        Return
    End Sub


End Module
