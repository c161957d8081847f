' Builds a new password-protected Jet database under C:\TOPEXP\OPERATE, defines TABLE1 with item,
' model, description, price and shipping columns plus three indexes, then opens that table for
' editing. The work runs in order: create the file with ADOX, reconnect and append the table,
' close the catalog, then reopen the file through ADODB. State is passed through form-level fields
' such as ExpTableStru, Cat, tbl, PSWD, Conn1 and Rs1. Any earlier file of the same name is
' deleted, so each call starts with an empty table.
Imports ADOX
Imports ADODB
Imports ExcelApp = Microsoft.Office.Interop.Excel
Imports BSTR = System.String
Imports System.IO
Imports stdole
Imports System.Data.SqlClient
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    Public Sub CreateTempWorkSheet() '新模具规格单 20200921 多加一个OURNBR
        ' The fixed name flows into MFA and TempMfa, so the database path becomes
        ' C:\TOPEXP\OPERATE\WORKSHEET.MDB.
        Text80.Text = "WORKSHEET"
        ExpTableStru.MFA = Trim(Text80.Text)
        ExpTableStru.TempMfa = Trim(Text80.Text)
        ExpTableStru.DbsNameA = "C:\TOPEXP\OPERATE\" & ExpTableStru.TempMfa & ".MDB"
        ExpTableStru.TblName = "TABLE1"
        '-------------------------------------------------------------------------
        If Trim(Dir(ExpTableStru.DbsNameA)) = "" Then
            ' Dir returns an empty string when the file does not exist, and then the database is
            ' created directly.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            ' Create leaves the catalog connected, so the connection is closed to release the file
            ' before the catalog reconnects below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else
            ' Deleting the old file discards its rows and lets Create make a new file at the same
            ' path.
            Kill(ExpTableStru.DbsNameA)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New ADOX.CatalogClass
        ' Reconnects to the newly created, empty database so the table can be appended to it.
        Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
        tbl = New ADOX.TableClass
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
            Dim Cn0 As Integer
            ' Marks each appended column nullable, so rows need not fill every field. The loop
            ' covers indexes 0 to Count - 1, which is all 37 columns.
            For Cn0 = 0 To .Columns.Count - 1
                .Columns(Cn0).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next Cn0
        End With
        ' None of the three indexes sets Unique, so duplicate NBR or OURNBR values are accepted. A
        ' size of 0 is passed because an index column is matched only by its name.
        ExpTableStru.indx0 = New ADOX.IndexClass
        With ExpTableStru.indx0
            .Name = "NBR"
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(ExpTableStru.indx0)
        ExpTableStru.indx1 = New ADOX.IndexClass
        With ExpTableStru.indx1
            .Name = "OURNBR"
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(ExpTableStru.indx1)
        ExpTableStru.indx2 = New ADOX.IndexClass
        ' Columns in this composite index are ordered BRAND, MODELA, MODELB and YEA, so it serves
        ' lookups that start with the brand.
        With ExpTableStru.indx2
            .Name = "BRAND"
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(ExpTableStru.indx2)
        With Cat.Tables
            ' Appending to Cat.Tables writes the table and its indexes into the file. Before this
            ' step, tbl exists only in memory.
            .Append(tbl)
        End With
        tbl = Nothing
        ' Closes the catalog connection before the same file is opened again through ADODB.
        CType(Cat.ActiveConnection, ADODB.Connection).Close()
        Cat = Nothing
        ' The trailing semicolon is needed because the Open call below places the password clause
        ' directly after Mdb1.
        Mdb1 = "C:\TOPEXP\OPERATE\" & ExpTableStru.TempMfa & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' adCmdTableDirect opens TABLE1 by name rather than through a query. The client-side
        ' keyset cursor with optimistic locking gives a recordset that accepts new rows.
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Conn1 and Rs1 are still open when WorkXlsToWorkSheet is called.
        RsOp1 = "Y"
        WorkXlsToWorkSheet()
    End Sub

End Class
