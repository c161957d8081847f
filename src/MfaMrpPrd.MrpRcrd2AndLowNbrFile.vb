' Builds the password-protected Jet database files that the MRP production run writes into, using
' ADOX to create each .MDB and define a TABLE1 inside it. MrpRcrd2File always starts MRPRCRD2.MDB
' in ProdDir from an empty file. LowNbrFile picks a folder and a delete-or-keep policy from TODES
' and TODBS, then creates or reuses the file named by LOWNBRODR. Both subs set and release the
' shared Cat, CatConn, tbl and strConn variables within one call. Both build the table under On
' Error Resume Next, so a failing append never stops the caller.
Partial Module MfaMrpPrd
    ''' <summary>
    ''' Recreates MRPRCRD2.MDB in ProdDir with password PSWD and defines TABLE1 in it; any earlier
    ''' contents are lost on every call.
    ''' </summary>
    Sub MrpRcrd2File()

        ' When the file is absent it is just created; when present it is deleted first. Either way
        ' the file is new and holds no tables before TABLE1 is defined below.
        If Trim(Dir(ProdDir & "MRPRCRD2.MDB", vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & ProdDir & "MRPRCRD2.MDB" & ";" & _
                      "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
                   '建立新的資料庫
            Cat.Create(strConn)

            Cat = Nothing
        Else
            Kill(ProdDir & "MRPRCRD2.MDB")
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & ProdDir & "MRPRCRD2.MDB" & ";" & _
                      "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
                   '建立新的資料庫
            Cat.Create(strConn)

            Cat = Nothing
        End If
        ' This strConn points at MRPRCRD.MDB in ProdTempDir with no password, while the catalog
        ' below is attached through CatConn to MRPRCRD2.MDB in ProdDir.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                  "Data Source=" & ProdTempDir & "MRPRCRD.MDB" & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must be the same PSWD used by Cat.Create above, or Jet refuses to open the
        ' new file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                     "data source=" & ProdDir & "MRPRCRD2.MDB;" & _
                     "Jet OLEDB:Database Password=" & PSWD & ";", , , True)
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not raise: each failing step is skipped and Err keeps the last
        ' error, which is tested after the table append.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "TABLE1"
            ' The layout is order header fields, then five numbered groups 01 to 05, each with a
            ' quantity, two dates, a one-character flag and a close date, then shipping flags and
            ' six-character time strings for MRP and each group.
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
            ' This runs after all appends so that every column above is marked nullable, letting a
            ' row leave any field empty.
            For Ly As Integer = 0 To tbl.Columns.Count - 1
                .Columns(Ly).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index covers one column and takes that column's name.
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
        ' Nothing is written to the file until the table is appended here, so an error in the
        ' definition shows up at this call.
        Cat.Tables.Append(tbl)
        ' Both branches release tbl, CatConn and Cat the same way, so the outcome of the append
        ' does not change cleanup and no error reaches the caller.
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
    End Sub

    ''' <summary>
    ''' Prepares the LOWNBRODR database, either fresh or kept, and makes sure its TABLE1 exists with
    ''' the FROMSTKQ, OTRQ1 and OTRQ2 columns.
    ''' </summary>
    Sub LowNbrFile()
        ' TODES chooses the folder: NOMRP uses MatStkOdrDir, PROD2 uses MrpDir2, LOWSTEP uses
        ' MrpDir, and each of these deletes any existing file first.
        If TODES = "NOMRP" Then
            DbsName = MatStkOdrDir & LOWNBRODR & ".MDB"
            If Trim(Dir(DbsName, vbNormal)) <> "" Then
                Kill(DbsName)
            End If
        ElseIf TODES = "PROD2" Then
            DbsName = MrpDir2 & LOWNBRODR & ".MDB"
            If Trim(Dir(DbsName, vbNormal)) <> "" Then
                Kill(DbsName)
            End If
        ElseIf TODES = "LOWSTEP" Then '1020219 紀錄低階
            DbsName = MrpDir & LOWNBRODR & ".MDB"
            If Trim(Dir(DbsName, vbNormal)) <> "" Then
                Kill(DbsName)
            End If
        Else
            ' Other TODES values are handled here. With TODES = "NOKILL" and TODBS = "NOMRP", an
            ' existing file in MatStkOdrDir is kept. With TODES = "NOKILL" and any other TODBS, an
            ' existing file in MrpDir is kept. Any other TODES deletes the MrpDir file.
            If TODBS = "NOMRP" And TODES = "NOKILL" Then
                DbsName = MatStkOdrDir & LOWNBRODR & ".MDB"
            Else
                DbsName = MrpDir & LOWNBRODR & ".MDB"
                If TODES <> "NOKILL" Then
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then
                        Kill(DbsName)
                    End If
                End If
            End If
        End If

        TblName = "TABLE1"
        ' The file is created only if it is absent, which happens after a delete or when a kept
        ' file was never made.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & DbsName & ";" & _
                      "Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.Catalog
                   '建立新的資料庫
            Cat.Create(strConn)
            ' This closes the connection that Create opened, so the file is not held open when
            ' CatConn opens it again below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                  "Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
                     "data source=" & DbsName & ";" & _
                     "Jet OLEDB:Database Password=" & PSWD & ";", , , True)
        Cat.ActiveConnection = CatConn
        ' Errors are suppressed from here, so appending TABLE1 to a reused file fails quietly and
        ' is detected through Err.Number below.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The layout is header fields, then six LOWRnn/LAQn/STATn groups, then quantity
            ' fields. FROMSTKQ, OTRQ1 and OTRQ2 at the end are the same three columns the repair
            ' branch adds to older tables.
            .Columns.Append("MAODREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("TMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("GAQ", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPSTEP", ADOX.DataTypeEnum.adDouble, 1)
            .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LOWR01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ1", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ2", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ3", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ4", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ5", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT5", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("LOWR06", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("LAQ6", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("STAT6", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MSTEP", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("MK01CANINQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MK01STKQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("USEDQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FROMSTKQ", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTRQ1", ADOX.DataTypeEnum.adDouble, 11)
            .Columns.Append("OTRQ2", ADOX.DataTypeEnum.adDouble, 11)
            Dim z As Integer
            For z = 0 To tbl.Columns.Count - 1
                .Columns(z).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' The composite index orders by GMAKENBR then LOWR01, and a second index covers
            ' GMAKENBR alone.
            indx0 = New ADOX.Index
            With indx0
                .Name = "GMKNOLOW1"
                .Columns.Append("GMAKENBR")
                .Columns.Append("LOWR01")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "GMAKENBR"
                .Columns.Append("GMAKENBR")
            End With
            tbl.Indexes.Append(indx1)
        End With
        Cat.Tables.Append(tbl)
        ' The branch for this error code reads TABLE1 back from the catalog, treating it as
        ' already in the file, as with a kept NOKILL file. Instead of replacing it, the branch
        ' brings the existing table up to the current layout.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = ""
            For Ci As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(Ci).Name = "FROMSTKQ" Then
                    AA1 = "HAVE"
                End If
            Next
            ' The presence of FROMSTKQ alone decides. If a kept table lacks FROMSTKQ, all three
            ' columns are appended. If it has FROMSTKQ, OTRQ1 and OTRQ2 are assumed present and
            ' nothing is added.
            If AA1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("FROMSTKQ", ADOX.DataTypeEnum.adDouble, 11)
                ' A value of -1 is True for this Jet provider property. Setting it on each added
                ' column matches the nullable behaviour given to columns in newly built tables.
                Cat.Tables("TABLE1").Columns("FROMSTKQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("OTRQ1", ADOX.DataTypeEnum.adDouble, 11)
                Cat.Tables("TABLE1").Columns("OTRQ1").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("OTRQ2", ADOX.DataTypeEnum.adDouble, 11)
                Cat.Tables("TABLE1").Columns("OTRQ2").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' AA1 is a shared flag, so it is cleared here to keep "HAVE" from leaking into later
            ' code that reuses it.
            AA1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' A new table was appended, or some other error occurred. Either way the objects are
            ' released without any further checks.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
