' Makes sure the password-protected Jet database MONTHACNT.MDB exists in the folder held in
' AcntDir, then tries to define TABLE1 in it through ADOX over an ADODB connection. The table
' holds amount, fee and remark columns, all nullable, plus four indexes. When the table append
' fails with the error code tested at the end, the objects are released and nothing more happens.
' Otherwise they are released and FirstOPenFile runs. Errors are suppressed from the table build
' onward.
Imports System.IO
Imports System.Data.OleDb
Partial Module ExpBrarorexA

    Sub MonthAcntRcrdFile()
        ' The path is plain concatenation, so AcntDir must already end with a path separator.
        DbsName = AcntDir & "MONTHACNT.MDB" : TblName = "TABLE1"
        ' Dir returns an empty string when the file is missing, so the database is created only on
        ' the first run.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & pswd & ";"
            ' Catalog.Create writes the new MDB file with the password from pswd, so later opens
            ' must pass the same password.
            Cat = New ADOX.Catalog : Cat.Create(strConn) : Cat = Nothing
        End If
        Cat = New ADOX.Catalog : CatConn = New ADODB.Connection
        ' Opens the existing or just-created file with the same password so the catalog can change
        ' its schema.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & pswd & ";")
        Cat.ActiveConnection = CatConn
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat : .Name = TblName
            ' For the text columns, the third argument is the maximum length in characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TLE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("USODRAMT", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NTODRAMT", ADOX.DataTypeEnum.adDouble, 12)

            .Columns.Append("PAYAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKFEE01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKRMK01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BANKFEE02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKRMK02", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("BANKFEE03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKRMK03", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("BANKFEE04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKRMK04", ADOX.DataTypeEnum.adVarWChar, 10)

            .Columns.Append("BANKFEE04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("BANKRMK04", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("ADDFEERMK01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDFEEAMT01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADDFEERMK02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDFEEAMT02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADDFEERMK03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDFEEAMT03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADDFEERMK04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDFEEAMT04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ADDFEERMK05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDFEEAMT05", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("CUTFEERMK01", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CUTFEEAMT01", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CUTFEERMK02", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CUTFEEAMT02", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CUTFEERMK03", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CUTFEEAMT03", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CUTFEERMK04", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CUTFEEAMT04", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CUTFEERMK05", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CUTFEEAMT05", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("GROSSPFT", ADOX.DataTypeEnum.adDouble, 12)

            ' Marks every appended column nullable, so rows can be inserted with any field left
            ' empty.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Composite index on PINUMBER then BATCH. Unique is not set, so the same pair may
            ' appear more than once.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINOBATCH"
                .Columns.Append("PINUMBER")
                .Columns.Append("BATCH") : End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                ' Descending order on SENDDATE lists the newest send date first.
                .Name = "SENDDATE"
                .Columns.Append("SENDDATE")
                .Columns("SENDDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending : End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                ' Groups rows by TLE, with each group's dates newest first.
                .Name = "CSDATE"
                .Columns.Append("TLE")
                .Columns.Append("SENDDATE")
                .Columns("SENDDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending : End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                ' Same layout as CSDATE, but grouped by COUNTRY.
                .Name = "CNDATE"
                .Columns.Append("COUNTRY")
                .Columns.Append("SENDDATE")
                .Columns("SENDDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending : End With
            tbl.Indexes.Append(indx3)
        End With
        ' Only this call writes the table and its indexes into the database file.
        Cat.Tables.Append(tbl)
        ' Both branches close the connection and release the ADOX objects. Only the branch where
        ' Err.Number is not this code goes on to FirstOPenFile.
        If Err.Number = &H80040E3F Then
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing : FirstOPenFile()
        End If
    End Sub
End Module
