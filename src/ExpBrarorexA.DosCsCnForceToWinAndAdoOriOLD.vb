' Builds Jet .MDB files through ADOX on module-level shared objects (DbsName, TblName, strConn,
' Cat, CatConn, tbl, indx0). Each routine follows the same sequence: create the database file if
' absent, open an ADODB connection, attach it to a fresh catalog, define one table with fixed
' columns and an index, append it, then release the objects. DosCsForceToWin and DosCnForceToWin
' reuse a password-protected database in OperDir and call FirstOPenFile unless the append reports
' one particular error code. AdoOriOLD instead deletes and recreates an unprotected database under
' C:\ORIGIN every time.
Imports System.Data.OleDb
Imports ADODB.RecordsetClass
Imports System.IO
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProGlobals

Partial Module ExpBrarorexA

    ''' <summary>
    ''' Prepares TABLE1 in CSTOWIN.MDB with an SNME key column and a one-character TFRMARK column,
    ''' then hands off to FirstOPenFile.
    ''' </summary>
    Public Sub DosCsForceToWin()
        DbsName = OperDir & "CSTOWIN.MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string only when the file is missing, so an existing database and
        ' its data are kept and only a missing one is created with PSWD.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' The table can only be appended once the catalog has an open ActiveConnection, so this
        ' connection must be opened first and closed in both branches below.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)

        Cat.ActiveConnection = CatConn

        ' From here on, no failure in the column, index or append steps raises an exception; all
        ' of them end up in Err.Number, which is tested after Cat.Tables.Append.
        On Error Resume Next


        tbl = New ADOX.Table
        With tbl
            ' Set the table's parent to the Catalog object.
            .ParentCatalog = Cat
            .Name = TblName

            ' SNME holds up to 14 characters; TFRMARK holds a single character.
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TFRMARK", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Runs after both columns are appended, so every column in the table gets the
            ' adColFixed attribute.
            For indj As Integer = 0 To tbl.Columns.Count - 1
                .Columns(indj).Attributes = ADOX.ColumnAttributesEnum.adColFixed
            Next


            ' Names the index after its only column, SNME; this code sets neither Unique nor
            ' PrimaryKey on it.
            indx0 = New ADOX.Index
            With indx0
                .Name = "SNME"
                .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar)

            End With
            .Indexes.Append(indx0)


        End With


        Cat.Tables.Append(tbl)

        ' Only this exact error code skips FirstOPenFile. A clean append (Err.Number 0) or any
        ' other error closes the connection and then calls FirstOPenFile.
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
            FirstOPenFile()
        End If

    End Sub
    ''' <summary>
    ''' Same sequence as DosCsForceToWin, but against CNTOWIN.MDB with a CNTY key column instead of
    ''' SNME.
    ''' </summary>
    Public Sub DosCnForceToWin()
        DbsName = OperDir & "CNTOWIN.MDB"
        TblName = "TABLE1"
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)

        Cat.ActiveConnection = CatConn

        On Error Resume Next


        tbl = New ADOX.Table
        With tbl
            ' Set the table's parent to the Catalog object.
            .ParentCatalog = Cat
            .Name = TblName

            ' CNTY has the same 14-character limit as SNME in the sibling routine.
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TFRMARK", ADOX.DataTypeEnum.adVarWChar, 1)

            For indj As Integer = 0 To tbl.Columns.Count - 1
                .Columns(indj).Attributes = ADOX.ColumnAttributesEnum.adColFixed
            Next


            indx0 = New ADOX.Index
            With indx0
                .Name = "CNTY"
                .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar)

            End With
            .Indexes.Append(indx0)


        End With


        Cat.Tables.Append(tbl)

        ' As in DosCsForceToWin, only this code suppresses the FirstOPenFile call; every other Err
        ' value, including 0, reaches it.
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
            FirstOPenFile()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds a per-document database named from PKTRN and PINO, holding an empty 產品 table. It
    ''' does not call FirstOPenFile.
    ''' </summary>
    Public Sub AdoOriOLD()
        ' Creates the folder on first use so the later Kill and Create calls have a place to
        ' write.
        If Trim(Dir("C:\ORIGIN", FileAttribute.Directory)) = "" Then
            MkDir("C:\ORIGIN")
        End If
        ' Plain concatenation. For example, PKTRN "A" and PINO "123" give C:\ORIGIN\A123.MDB.
        DbsName = "C:\ORIGIN\" & PKTRN & PINO & ".MDB"
        TblName = "產品"
        ' Deletes any previous file so every call starts from an empty database. This runs before
        ' On Error Resume Next, so a failed Kill raises.
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If
        ' After the Kill this test normally succeeds. Unlike the other routines, no database
        ' password is set.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";", "", "", -1)

        Cat.ActiveConnection = CatConn

        On Error Resume Next

        tbl = New ADOX.Table
        With tbl
            ' Set the table's parent to the Catalog object.
            .ParentCatalog = Cat
            .Name = TblName

            ' Every column is text of up to 255 characters, so callers must write quantities,
            ' prices and dates as strings.
            .Columns.Append("cccSeqNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("cccItemNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ccccode", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gname", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gnameFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gbrand", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gmodel", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gspec", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gqty", ADOX.DataTypeEnum.adVarWChar, 255) '公司： 數量 counting 總數量, integer 無法顯示 數量  修改為 varchar [半型]
            .Columns.Append("qtyUnit", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("invoiceDate", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceNo", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("finalInvoiceDate", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("finalInvoiceNo", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("ptcriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ocriteria", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("orgCriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("mxorgCriteria", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("mxorgCountry", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("mxremark", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("producerFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("cccManNo", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("gtype", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("goodsPrintFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("printTariffCodeNumberFlg", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("packageKind", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("packageMark", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("impCode", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("invoicePrice", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceMoney", ADOX.DataTypeEnum.adVarWChar, 255) '公司： 數量 counting 總數量, integer 無法顯示 數量  修改為 varchar [半型]
            .Columns.Append("condition", ADOX.DataTypeEnum.adVarWChar, 255)

            .Columns.Append("qtyCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("qtyUnitCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoicePriceCount", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("invoiceMoneyCount", ADOX.DataTypeEnum.adVarWChar, 255) '公司： 數量 counting 總數量, integer 無法顯示 數量  修改為 varchar [半型]

            ' Marks every one of the text columns as fixed, the same treatment the other two
            ' tables get.
            For indj As Integer = 0 To tbl.Columns.Count - 1
                .Columns(indj).Attributes = ADOX.ColumnAttributesEnum.adColFixed
            Next


            ' Indexes cccSeqNo, the first column, under its own name.
            indx0 = New ADOX.Index
            With indx0
                .Name = "cccSeqNo"
                .Columns.Append("cccSeqNo", ADOX.DataTypeEnum.adVarWChar)

            End With
            .Indexes.Append(indx0)


        End With

        Cat.Tables.Append(tbl)

        ' Both branches close and release the connection and catalog. The only differences are
        ' that this one clears AA and leaves tbl set, and neither branch continues to another
        ' routine.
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
