' Makes sure the password-protected Jet database MRPRCRD.MDB exists in ProdDir and that its table
' TABLE1 has the current column and index layout. It creates the file when it is missing. It then
' tries to append a newly defined TABLE1 through an ADOX catalog bound to an ADODB connection. If
' that append fails with the error code the method checks, the stored table is upgraded in place:
' name scans look for one marker column or index per group, remove an older set of columns, and
' append each group that is missing. Errors are suppressed from the table definition onward, so a
' failing schema step is skipped and does not stop the run. The catalog, connection and table
' objects are shared variables, and both branches release them before the method ends.
Partial Module MfaMrpPrd
    Public Sub MrpRcrdFile()
        Dim I As Integer

        ' Dir returns an empty string when no file matches the path. A new, empty database
        ' protected by PSWD is therefore created only when the file is absent, and an existing
        ' file and its data are left alone.
        If Trim(Dir(ProdDir + "MRPRCRD.MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & ProdDir & "MRPRCRD.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create builds the file and leaves the catalog holding an open connection to
            ' it. That connection is closed and the catalog dropped, so the file is not held open
            ' when it is opened again below.
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                    "Data Source=" & ProdTempDir & "MRPRCRD.MDB;"
        ' The catalog is bound to a connection opened explicitly on the ProdDir file with the same
        ' password. Every schema change below goes to that file, and the connection can be closed
        ' by name at the end.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdDir & "MRPRCRD.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, a failing call is skipped and execution continues at the next statement,
        ' with the error code kept in Err. The branch after the table append depends on this. So
        ' do the upgrade steps, where appending a column that already exists, or deleting one that
        ' is absent, fails without stopping the steps that follow.
        On Error Resume Next


        ' The full current layout of TABLE1 is built in memory first. It reaches the database only
        ' if the append below succeeds, which happens when the table does not exist yet.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "TABLE1"

            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MRPDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRPDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PREODR01", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDDT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD01", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CLOSE01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PREODR02", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDDT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD02", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CLOSE02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PREODR03", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDDT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD03", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CLOSE03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PREODR04", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDDT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD04", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CLOSE04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PREODR05", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDDT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD05", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CLOSE05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TOALLMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("JOINMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("JOINMSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRD01TIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRD02TIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRD03TIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRD04TIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRD05TIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("NOMAKE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)


            ' Every column is marked nullable so rows can be written with any field left empty;
            ' the loop covers all 52 columns appended above.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index covers the single column of the same name and is added without unique or
            ' primary-key settings, so repeated values such as the same MRPNBR on several rows are
            ' allowed.
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("MRPNBR", "MRPNBR")
            .Indexes.Append("MRPDATE", "MRPDATE")
            .Indexes.Append("MRPCLOSE", "MRPCLOSE")
            .Indexes.Append("CLOSE01", "CLOSE01")
            .Indexes.Append("CLOSE02", "CLOSE02")
            .Indexes.Append("CLOSE03", "CLOSE03")
            .Indexes.Append("CLOSE04", "CLOSE04")
            .Indexes.Append("CLOSE05", "CLOSE05")

        End With

        ' Creates TABLE1 in the file. When the table already exists this raises an error that,
        ' under Resume Next, only sets Err.Number, and the test below reads that value.
        Cat.Tables.Append(tbl)

        ' Only this error code leads to the in-place upgrade of the existing table. Success and
        ' any other code go to the Else branch, which only releases the objects.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is discarded, and from here on every change goes straight
            ' to the stored table through Cat.Tables("TABLE1").
            tbl = Nothing
            AA1 = ""
            ' Each upgrade step scans the column names for one marker column and appends its group
            ' only when the marker is absent. Running this method again on an already upgraded
            ' table therefore adds nothing.
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "TOALLMRK" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("TOALLMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                ' -1 is the COM value for True, so the column accepts zero-length strings.
                ' Appended columns land at the end of the table, so an upgraded table lists its
                ' columns in a different order from a freshly created one, and code that reads
                ' fields by position sees that difference.
                Cat.Tables("TABLE1").Columns("TOALLMRK").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' The flags are shared variables, so each is cleared before its scan; a leftover
            ' "HAVE" from an earlier scan would make the next group look present and skip it.
            AA1 = ""
            AA = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' IMRP marks the older layout. When it is found, it and the thirteen other old
                ' columns below are dropped, and any of them that is already missing fails
                ' silently without stopping the rest.
                If Cat.Tables("TABLE1").Columns(I).Name = "IMRP" Then
                    AA = "HAVE"
                End If
            Next
            If AA = "HAVE" Then
                Cat.Tables("TABLE1").Columns.Delete("IMRP")
                Cat.Tables("TABLE1").Columns.Delete("ITIMES")
                Cat.Tables("TABLE1").Columns.Delete("AMRP")
                Cat.Tables("TABLE1").Columns.Delete("ATIMES")


                Cat.Tables("TABLE1").Columns.Delete("PRDNBR")
                Cat.Tables("TABLE1").Columns.Delete("PRDODR")
                Cat.Tables("TABLE1").Columns.Delete("PRDDATE")
                Cat.Tables("TABLE1").Columns.Delete("PRDDEL")
                Cat.Tables("TABLE1").Columns.Delete("RPRD")
                Cat.Tables("TABLE1").Columns.Delete("RPDP")
                Cat.Tables("TABLE1").Columns.Delete("IPRD")
                Cat.Tables("TABLE1").Columns.Delete("PTIMES")
                Cat.Tables("TABLE1").Columns.Delete("APRD")
                Cat.Tables("TABLE1").Columns.Delete("APTIMES")
            End If

            AA = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PREODR05" Then
                    AA = "HAVE"
                End If
            Next
            ' PREODR05, the first column of the last PREODR/PRDDT/PRDDEL/RPRD/CLOSE set, stands
            ' for all 25 columns, and if it is absent the whole group is appended. For example, a
            ' table that already has sets 01 to 04 gets 25 append attempts; the 20 on existing
            ' names fail and are skipped, so only the five 05 columns are added.
            If AA <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("PREODR01", ADOX.DataTypeEnum.adDouble, 2)
                Cat.Tables("TABLE1").Columns("PREODR01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDT01", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDT01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDEL01", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDEL01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("RPRD01", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("RPRD01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CLOSE01", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CLOSE01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PREODR02", ADOX.DataTypeEnum.adDouble, 2)
                Cat.Tables("TABLE1").Columns("PREODR02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDT02", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDT02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDEL02", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDEL02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("RPRD02", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("RPRD02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CLOSE02", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CLOSE02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PREODR03", ADOX.DataTypeEnum.adDouble, 2)
                Cat.Tables("TABLE1").Columns("PREODR03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDT03", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDT03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDEL03", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDEL03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("RPRD03", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("RPRD03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CLOSE03", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CLOSE03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PREODR04", ADOX.DataTypeEnum.adDouble, 2)
                Cat.Tables("TABLE1").Columns("PREODR04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDT04", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDT04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDEL04", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDEL04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("RPRD04", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("RPRD04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CLOSE04", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CLOSE04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PREODR05", ADOX.DataTypeEnum.adDouble, 2)
                Cat.Tables("TABLE1").Columns("PREODR05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDT05", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDT05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRDDEL05", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("PRDDEL05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("RPRD05", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("RPRD05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("CLOSE05", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("CLOSE05").Properties("Jet OLEDB:Allow Zero Length").Value = -1

            End If

            AA = ""
            AA = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "ODRDTE" Then
                    AA = "HAVE"
                End If
            Next
            ' ODRDTE stands for the five order and shipping columns that are appended together
            ' here.
            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("ODRDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                Cat.Tables("TABLE1").Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("DELDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables("TABLE1").Columns("SCHDEL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("ETDTYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = -1

            End If

            AA = ""
            AA = ""

            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "ETATYPE" Then
                    AA = "HAVE"
                End If
            Next
            ' ETATYPE is a single column, so it is checked on its own.
            If AA <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("ETATYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If


            AA = ""
            AA1 = ""

            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "JOINMRP" Then
                    AA1 = "HAVE"
                End If
            Next
            ' JOINMRP marks the pair JOINMRP and JOINMSTK.
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("JOINMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("JOINMRP").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("JOINMSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("JOINMSTK").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            AA1 = ""
            AA1 = ""

            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "MRPTIME" Then
                    AA1 = "HAVE"
                End If
            Next

            ' MRPTIME holds up to six characters, the same width as the PRD01TIME to PRD05TIME
            ' columns.
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("MRPTIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("MRPTIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            AA1 = ""
            AA1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PRD01TIME" Then
                    AA1 = "HAVE"
                End If
            Next
            ' PRD01TIME marks all five per-set time columns.
            If AA1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("PRD01TIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("PRD01TIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRD02TIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("PRD02TIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRD03TIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("PRD03TIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                Cat.Tables("TABLE1").Columns.Append("PRD04TIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("PRD04TIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PRD05TIME", ADOX.DataTypeEnum.adVarWChar, 6)
                Cat.Tables("TABLE1").Columns("PRD05TIME").Properties("Jet OLEDB:Allow Zero Length").Value = -1

            End If


            AA1 = "" : BB1 = ""

            ' This scan reads index names, not column names. The six indexes reference MRPCLOSE
            ' and CLOSE01 to CLOSE05, so this step has to run after the PREODR05 step has appended
            ' any missing CLOSE columns; otherwise appending those indexes would fail.
            For I = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                If Cat.Tables("TABLE1").Indexes(I).Name = "MRPCLOSE" Then
                    BB1 = "HAVE"
                End If
            Next

            If BB1 <> "HAVE" Then
                Cat.Tables("TABLE1").Indexes.Append("MRPCLOSE", "MRPCLOSE")
                Cat.Tables("TABLE1").Indexes.Append("CLOSE01", "CLOSE01")
                Cat.Tables("TABLE1").Indexes.Append("CLOSE02", "CLOSE02")
                Cat.Tables("TABLE1").Indexes.Append("CLOSE03", "CLOSE03")
                Cat.Tables("TABLE1").Indexes.Append("CLOSE04", "CLOSE04")
                Cat.Tables("TABLE1").Indexes.Append("CLOSE05", "CLOSE05")
            End If

            BB1 = ""
            AA1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PRDALL" Then
                    AA1 = "HAVE"
                End If
            Next
            ' PRDALL marks PRDALL, INSTK and NOMAKE. They are appended here in a different order
            ' from the fresh layout, which has NOMAKE before INSTK.
            If AA1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("PRDALL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("INSTK").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("NOMAKE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("NOMAKE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If

            AA1 = ""

            ' Closing the connection releases the file, and the catalog and connection variables
            ' are cleared so that a later call starts with new objects.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached on success and on any error other than the one tested above. No schema scan
            ' runs here; the table variable, connection and catalog are released just as in the
            ' upgrade path.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
