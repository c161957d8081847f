' Makes sure a password-protected Jet database named PARTNAME exists in the product folder, then
' tries to add a PARTNAME table with nine nullable columns and an ITMREC index. The work goes
' through shared module state (Mdb, ProdDir, PSWD, strConn, Cat, CatConn, tbl), so those must be
' usable before the call.
Partial Module MfaBom
#Region "MEGA FUNCION PARA CREAR ARCHIVOS DE DESCRIPCION DE PART"
    Public Sub MegaPartName()
        ' Mdb names both the file and the table, so it is set before any path string is built.
        Mdb = "PARTNAME"
        ' Dir returns an empty string when no file matches, so the database is created only when
        ' it is missing.
        If Trim(Dir(ProdDir + Mdb + ".MDB")) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ProdDir + Mdb + ".MDB;Jet OLEDB:Database Password=" + PSWD + ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ProdDir + Mdb + ".MDB;"
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + ProdDir + Mdb + ".MDB;Jet OLEDB:Database Password=" + PSWD + ";")
        Cat.ActiveConnection = CatConn
        ' From here errors do not stop the procedure; a failed append, such as when the table
        ' already exists, shows only in Err.Number.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = Mdb
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("DES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("AOB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MATDES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NOTA", ADOX.DataTypeEnum.adVarWChar, 58)
            .Columns.Append("NOTB", ADOX.DataTypeEnum.adVarWChar, 75)
            Dim x As Integer
            ' Every appended column is made nullable, so rows may leave any field empty.
            For x = 0 To tbl.Columns.Count - 1
                .Columns(x).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            .Indexes.Append("ITMREC", "ITMREC")
        End With
        Cat.Tables.Append(tbl)
        ' Whatever the error code, the table, connection and catalog are released and the
        ' connection closed.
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
#End Region
End Module
