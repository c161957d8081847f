' Makes sure a password-protected Jet database named after PINO exists in OperDir, then tries to
' define TABLE1 in it with a fixed set of columns and indexes. If no file matches, Dir returns an
' empty string and ADOX creates a new empty database. The file is then reopened through an ADODB
' connection attached to a fresh ADOX catalog. After the table and its indexes are built and
' appended, the error code left in Err decides the ending. Every path closes the connection, but
' only the Else path calls FirstOPenFileA. The catalog, connection, table and index objects are
' module-level state shared with other code.
Option Strict Off
Option Explicit On
Partial Module ExpTableStru


    Public Sub AdoEnqFile()

        ' Double counter used as the column index below; Option Strict Off lets it index Columns
        ' directly.
        Dim i As Double

        DbsName = OperDir & "QTGROUP.MDB"
        ' OperDir is joined with no separator, so it must already end in one: OperDir "C:\Data\"
        ' and PINO "P001" give "C:\Data\P001.MDB".
        DbsNameA = OperDir & PINO & ".MDB"

        TblName = PINO
        TblNameA = "TABLE1"

        ' Creation happens only when the file is missing, so an existing database and its data are
        ' kept.
        If Trim(Dir(DbsNameA, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' Closes the connection that Create opened, so the file can be opened again below.
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must match the one the file was created with, or Open raises an error
        ' before error trapping begins.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, each failing statement is skipped. Err keeps the last error raised, so the
        ' check after the append can see an error from any earlier step.
        On Error Resume Next
        tbl = New ADOX.Table
        ' rtbl is the same object as tbl, so later references to tbl within the With block act on
        ' this definition.
        Dim rtbl As ADOX.Table = tbl
        With rtbl
            .ParentCatalog = Cat
            .Name = TblNameA

            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("BRCN", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("BTL1", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("BTL2", ADOX.DataTypeEnum.adVarWChar, 90)
            .Columns.Append("UPBRANCH", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FANM", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("OTR5", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BARCODENBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NCMNBR", ADOX.DataTypeEnum.adVarWChar, 22)


            ' Covers all 66 appended columns, indexes 0 to 65. Marking each column nullable means
            ' inserted rows may leave any field empty.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index names an existing table column to key on. No Unique flag is set, so
            ' ADOX's default allows duplicate key values.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "NBR"
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBR"
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CSREC"
                .Columns.Append("CSREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)

            ' Composite index with FCTY before ITMREC, so it serves lookups by FCTY alone or by
            ' FCTY plus ITMREC. Swapping the order would change which lookups it supports.
            indx4 = New ADOX.Index
            With indx4
                .Name = "FCTY"
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "BRCN"
                .Columns.Append("BRCN", ADOX.DataTypeEnum.adVarWChar, 0)
            End With

            tbl.Indexes.Append(indx5)

        End With

        ' Nothing is written to the file until this append; the columns and indexes above exist
        ' only in memory before it.
        Cat.Tables.Append(tbl)

        ' This code gives the no-reopen branch. Any other value, including zero after a clean
        ' append, takes the Else branch.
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
            ' Called only after the catalog connection is closed and released, so this file is not
            ' still held open by this routine.
            FirstOPenFileA()
        End If

    End Sub

End Module
