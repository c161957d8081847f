' Builds a fresh Access (Jet) database file holding one empty product table for export. AdoOri
' ensures the C:\ORIGIN folder exists, deletes any earlier file of the same name and creates a new
' empty database through ADOX. It then reopens the file, defines a table of text columns with one
' index, and appends it. Path, table name, connection and catalog live in module-level variables
' shared across the partial module.
Imports System.IO
Partial Module ExpBrarorexA

    Public Sub AdoOri()
        If Trim(Dir("C:\ORIGIN", vbDirectory)) = "" Then
            MkDir("C:\ORIGIN")
        End If

        ' The file name joins PKTRN and PINO directly, with no separator. For example, "A" and
        ' "123" give C:\ORIGIN\A123.MDB.
        DbsName = "C:\ORIGIN\" & PKTRN & PINO & ".MDB"
        TblName = "產品"

        ' Deletes any earlier export, so every call starts from an empty database rather than
        ' adding to old data.
        If Trim(Dir(DbsName, vbNormal)) <> "" Then
            Kill(DbsName)
        End If

        If Trim(Dir(DbsName, vbNormal)) = "" Then

            ' After the delete above the file is absent, so a new empty database is created here.
            ' Its connection is closed so the file can be reopened below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, errors do not stop the procedure. Only the final value of Err.Number is
        ' checked, after the table is appended.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("cccSeqNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("cccItemNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ccccode", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gname", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gbrand", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gmodel", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gspec", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceDate", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ptcriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ocriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("producerFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("cccManNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gtype", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("goodsPrintFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("printTariffCodeNumberFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("packageKind", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("packageMark", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("impCode", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("qtyCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("qtyUnitCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("qtyUnit", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoicePriceCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceMoneyCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("originCriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("exportDecNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("exportDecNoItemNo", ADOX.DataTypeEnum.adVarWChar, 255)


            Dim i As Integer
            ' Marks every appended column nullable, so rows may leave fields empty.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next


            ' No Unique or PrimaryKey flag is set, so duplicate cccSeqNo values remain allowed.
            indx0 = New ADOX.Index
            With indx0
                .Name = "cccSeqNo"
                .Columns.Append("cccSeqNo", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(indx0)


        End With

        Cat.Tables.Append(tbl)
        ' Both branches close and release the connection and catalog. Only this error code also
        ' clears AA and leaves tbl assigned.
        If Err.Number = -2147217857 Then
            AA = ""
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

End Module
