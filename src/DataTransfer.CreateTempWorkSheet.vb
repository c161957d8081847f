' Rebuilds an empty, password-protected Jet database named WORKSHEET, defines TABLE1 in it through
' ADOX, then opens an updatable recordset on that table and calls WorkXlsToWorkSheet. State passes
' through form-level fields: ExpTableStru holds the path, table name and indexes, PSWD supplies
' the password, and Conn1, Rs1 and RsOp1 are left open and set for later code. The order matters:
' the file is created and released, the catalog reconnects to add the table, and only then is the
' recordset opened.
Imports ADODB
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    Sub CreateTempWorkSheet()
        ' The name is fixed, so the database path is always C:\TOPEXP\OPERATE\WORKSHEET.MDB.
        Text40.Text = "WORKSHEET"
        ExpTableStru.MFA = Trim(Text40.Text)
        TempMfa = Trim(Text40.Text)
        ExpTableStru.DbsNameA = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        ' Dir returns an empty string when the file is absent.
        If Trim(Dir(ExpTableStru.DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Closing the creating connection releases the new file before the catalog reconnects
            ' to it below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' An existing file is deleted first, so every run starts from an empty database and
            ' any earlier rows are lost.
            Kill(ExpTableStru.DbsNameA)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        ' The same password is needed here, because the file was created with it.
        Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NOWPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QCAC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QPFT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("FREIGHT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INSUR", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("AM", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FOBNET", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FOB", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CNF", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CIF", ADOX.DataTypeEnum.adDouble, 10)

            ' Every column is made nullable, so rows can be written with any field left blank.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Only a name and columns are set, so none of these indexes is unique or primary, and
            ' duplicate NBR or OURNBR values are accepted.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "NBR"
                .Columns.Append("NBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)

            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "OURNBR"
                .Columns.Append("OURNBR")
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)

            ' This composite index keys on BRAND, MODELA, MODELB and YEA, in that order.
            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                .Name = "BRAND"
                .Columns.Append("BRAND")
                .Columns.Append("MODELA")
                .Columns.Append("MODELB")
                .Columns.Append("YEA")
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)

        End With
        ' Appending to Tables writes TABLE1 into the file, and the connection is then closed
        ' before the recordset opens it.
        Cat.Tables.Append(tbl)
        tbl = Nothing
        CType(Cat.ActiveConnection, ADODB.Connection).Close()
        Cat = Nothing

        ' The trailing semicolon separates the path from the password clause: the connection
        ' string becomes "...WORKSHEET.MDB;Jet OLEDB:Database Password=...".
        Mdb1 = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' The table is opened directly by name, with a server-side keyset cursor and optimistic
        ' locking, so rows can be added and edited.
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' Set only after Rs1 has opened.
        RsOp1 = "Y"

        ' Rs1 and Conn1 are still open when this call runs.
        WorkXlsToWorkSheet()

    End Sub

End Class
