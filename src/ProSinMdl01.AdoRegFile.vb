' Makes sure the registration database file exists and holds a REGDATA table with the expected
' columns. If the file is missing it is created first. The routine then tries to add the full
' table definition. When that attempt fails with one specific error code, the existing table is
' upgraded by adding any missing newer columns. The shared Cat, CatConn and tbl objects are opened
' here and released before the routine returns.
Imports System.Data.OleDb
Imports System.IO
Partial Module ProSinMdl01
    Public Sub AdoRegFile()

        ' The file is chosen by SOFTTYPE alone: "MFA" selects ABOUTMFA.MDB and any other value
        ' selects ABOUT2.MDB. The TST test branch resolves to the same path as the normal branch.
        If SOFTTYPE = "MFA" Then
            If TST = "Y" Then '测试模式
                ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB"
            Else
                ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB"
            End If
        Else
            If TST = "Y" Then '测试模式
                ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB"
            Else
                ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB"
            End If
        End If

        ExpTableStru.TblName = "REGDATA"
        ' Dir returns an empty string when no file matches the path, so Catalog.Create builds a
        ' new empty database only when the file is absent.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        ' A fresh catalog is bound to an open ADODB connection, so the table and column edits
        ' below are written to that file.
        Cat = New ADOX.Catalog

        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;", "", "", -1)
        Cat.ActiveConnection = CatConn

        ' From here on, errors do not stop the routine. The result of creating the table is read
        ' afterwards from Err.Number instead.
        On Error Resume Next
        ' Full definition for a new REGDATA table. The text columns carry their maximum lengths,
        ' and the last four columns are the ones later added to older files.
        tbl = New ADOX.Table
        Dim f As Double
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("REGKEY", ADOX.DataTypeEnum.adVarWChar, 24)
            .Columns.Append("EXENAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("LANG", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("CITY", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("AUT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("VERSTA", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("VERCASE", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("VERATTR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("REGNAME", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("REGADD1", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("REGADD2", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("INVNAME", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("INVADD1", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("INVADD2", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("REGTEL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("REGFAX", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("REGMAIL", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("CELLPHONE", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("REGDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("REGYEAR", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("LHDNO", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NOWHDNO", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("EXPIRYDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CUSTATTR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("RENTFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAINTAINFEE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DOLRS", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("REGOK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TODAY", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("COMPUTERNAME", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BIGAUT", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("BIGAUTNO", ADOX.DataTypeEnum.adVarWChar, 20)

            .Columns.Append("TESTEXTEND", ADOX.DataTypeEnum.adVarWChar, 1)


            ' Every appended column is flagged nullable, so a row can be inserted with any field
            ' left empty.
            For f = 0 To tbl.Columns.Count - 1
                .Columns(f).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        ' Append either creates the table or fails. The check below singles out one error code and
        ' upgrades the table already in the catalog in that case.
        Cat.Tables.Append(tbl)
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = ""
            ' AA1 acts as a flag that becomes "HAVE" when a column named COMPUTERNAME is found.
            ' Only that name is tested, and if it is absent, COMPUTERNAME, BIGAUT and BIGAUTNO are
            ' added together.
            For f = 0 To Cat.Tables("REGDATA").Columns.Count - 1
                If Cat.Tables("REGDATA").Columns(f).Name = "COMPUTERNAME" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables("REGDATA").Columns.Append("COMPUTERNAME", ADOX.DataTypeEnum.adVarWChar, 20)
                ' Setting the Jet "allow zero length" property to -1 (True) lets the column accept
                ' empty strings as well as nulls.
                Cat.Tables("REGDATA").Columns("COMPUTERNAME").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("REGDATA").Columns.Append("BIGAUT", ADOX.DataTypeEnum.adDouble, 8)
                Cat.Tables("REGDATA").Columns("BIGAUT").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("REGDATA").Columns.Append("BIGAUTNO", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("REGDATA").Columns("BIGAUTNO").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""
            AA1 = ""
            ' TESTEXTEND is checked on its own, so a file that already has the three earlier
            ' columns still receives this one.
            For f = 0 To Cat.Tables("REGDATA").Columns.Count - 1
                If Cat.Tables("REGDATA").Columns(f).Name = "TESTEXTEND" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables("REGDATA").Columns.Append("TESTEXTEND", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("REGDATA").Columns("TESTEXTEND").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""
            ' The connection is closed and the catalog released, leaving no open handle on the
            ' database file.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached when Append succeeded or raised any other error code. No columns are added
            ' in this path, only cleanup.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
