' Ensures that a password-protected Access database ITEMETD.MDB exists in the LoperDir folder and
' holds a table TABLE1 with a fixed delivery-control layout. The method first creates an empty
' database file through an ADOX catalog when Dir finds no such file. It then opens an ADODB
' connection with the shared PSWD password, binds a catalog to it and builds the table definition
' with its columns and three indexes. The database path, table name and index objects are kept in
' the shared ExpTableStru structure, while strConn, Cat, CatConn and tbl are module-level state
' that this method sets and then releases.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports ADOX
Imports Microsoft.VisualBasic.PowerPacks
Partial Module MfaBrarorexA

    Public Sub AdoDeliveryControlFile()

        ' The path is the LoperDir value joined directly to the file name, so LoperDir must
        ' already end with a folder separator for the file to land inside that folder.
        ExpTableStru.DbsName = LoperDir & "ITEMETD.MDB"                             '****** ACCESS 數據庫
        ExpTableStru.TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so only a missing file leads
        ' to creating a new database; an existing file is opened as it is.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then                                    '創建數據庫

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source=" & ExpTableStru.DbsName & ";" & _
                      "Jet OLEDB:Database Password=" & PSWD & ";"

            ' Catalog.Create builds the empty Jet file protected by the PSWD password, so every
            ' later open must supply the same password.
            Cat = New Catalog
            Cat.Create(strConn)
            Cat = Nothing

        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                  "Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog
        CatConn = New ADODB.Connection
        ' The connection carries the password, and binding the catalog to it means the table built
        ' below goes into this open file.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;" & _
               "data source=" & ExpTableStru.DbsName & ";" & _
               "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on a failing step does not raise; execution moves to the next line and Err
        ' keeps the error number, which is tested after the table append.
        On Error Resume Next
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' The order of these appends becomes the column order of TABLE1, and each text column
            ' takes its given length as its maximum number of characters.
            .Columns.Append("ITMREC", DataTypeEnum.adInteger, 8)
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("COUNTRY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ORCN", DataTypeEnum.adInteger, 5)
            .Columns.Append("QTY", DataTypeEnum.adInteger, 7)
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("UP", DataTypeEnum.adInteger, 10)
            .Columns.Append("AORB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RMRP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPRD01", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPRD02", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPRD03", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPRD04", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPRD05", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ODRDTE", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("SCHDEL", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("AIROCEAN", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TSHQTY", DataTypeEnum.adInteger, 7)
            .Columns.Append("PSHQTY", DataTypeEnum.adInteger, 7)
            .Columns.Append("TARQTY", DataTypeEnum.adInteger, 7)
            .Columns.Append("PARQTY", DataTypeEnum.adInteger, 7)
            .Columns.Append("BATCH", DataTypeEnum.adInteger, 2)
            ' The five batch groups, numbered 01 to 05, each pair an integer quantity with a
            ' 16-character text field and a timestamp.
            .Columns.Append("BQ01", DataTypeEnum.adInteger, 7)
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT01", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("BQ02", DataTypeEnum.adInteger, 7)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT02", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("BQ03", DataTypeEnum.adInteger, 7)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT03", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("BQ04", DataTypeEnum.adInteger, 7)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT04", DataTypeEnum.adDBTimeStamp, 10)
            .Columns.Append("BQ05", DataTypeEnum.adInteger, 7)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT05", DataTypeEnum.adDBTimeStamp, 10)
            Dim I As Integer
            ' The loop walks every column appended above, 66 in all, from index 0 to Count minus
            ' 1, and sets adColFixed on each one before the table reaches the catalog.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ColumnAttributesEnum.adColFixed
            Next I
            ' The index objects are stored in ExpTableStru, so they stay reachable after the
            ' method returns. This first index orders rows by PINUMBER and then ORCN.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar)
                .Columns.Append("ORCN", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                ' This index puts SCHDEL ahead of the same PINUMBER and ORCN pair, so rows are
                ' ordered first by that date.
                .Name = "SCHDEL"
                .Columns.Append("SCHDEL", DataTypeEnum.adVarWChar)
                .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar)
                .Columns.Append("ORCN", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
            ExpTableStru.indx2 = New ADOX.Index
            With ExpTableStru.indx2
                ' This index covers ITMREC alone.
                .Name = "ITMREC"
                .Columns.Append("ITMREC", DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx2)
        End With
        ' Appending the table to the catalog is the step that writes the definition, with its
        ' columns and indexes, into the database file.
        Cat.Tables.Append(tbl)
        ' Both branches release the table object, close the connection and clear the catalog, so
        ' the file is not left open whatever number Err carries.
        If Err.Number = &H80040E3F Then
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


End Module
