' Makes sure the password-protected Jet database ORDERREC.MDB exists in OperDir and defines its
' ORDERREC order table inside it. A missing file is first created empty through an ADOX catalog,
' then reopened on a new connection. The table's 68 columns and four composite indexes are built
' in memory and only written to the file when the table is appended to the catalog. The catalog,
' connection, table and index objects live in shared variables rather than locals, and the routine
' clears each of them once it is done.
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.IO
Imports ADODB
Imports ADOX
Imports JRO
Module ExpTableStru

    Public Sub AdoOdrRecord()
        Dim fldx, mxdx As Double
        DbsName = OperDir & "ORDERREC.MDB"
        TblName = "ORDERREC"
        ' Dir returns an empty string when no file matches the path, so the creation branch runs
        ' only if the database file is absent.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Creating the catalog from the connection string writes a new empty database file
            ' protected by PSWD.
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file, so it is
            ' closed here before the file is reopened below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New Catalog
        CatConn = New Connection
        ' The connection uses the same provider and password as at creation. This Open comes
        ' before On Error Resume Next, so a wrong password or unreadable file still raises an
        ' error here.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on every failing call is passed over. If the final Tables.Append fails, for
        ' instance because ORDERREC already exists, execution still reaches the cleanup, and the
        ' file is left unchanged.
        On Error Resume Next
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The size argument sets the maximum length in characters for the adVarWChar text
            ' columns. The date and double columns are fixed-width types.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            '----------------------------------------------------------------------------------------------------------------------
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            '----------------------------------------------------------------------------------------------------------------------
            '-----------------------------------------
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            '-----------------------------------------
            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            '-----------------------------------------
            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            '-----------------------------------------
            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            '-----------------------------------------
            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            '-----------------------------------------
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
            '------------------------------------------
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
            '--------------------------------------------------------------------------------------------------------------------
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
            '-----------------
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            '----------------------------------------------------------------------------------------------------------------------
            '-----------
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            '-----------
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            '----------------
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            ' With the 68 columns appended above, Count is 68, so mxdx is 67 and the loop visits
            ' indexes 0 through 67.
            mxdx = tbl.Columns.Count - 1
            For fldx = 0 To mxdx
                ' Assigning the attribute replaces any other column attribute, so every column
                ' accepts nulls. This is done while the table is still detached from the catalog.
                .Columns(fldx).Attributes = ColumnAttributesEnum.adColNullable
            Next
        End With
        ' Index columns are matched by name to columns already defined on tbl. This index covers
        ' NBR, then PINUMBER, then ORCN. No Unique or PrimaryKey property is set, so by ADOX
        ' default it allows duplicate keys.
        indx1 = New ADOX.Index
        With indx1
            .Name = "NBR"
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx1)
        ' Second index, keyed on OURNBR and then PINUMBER.
        indx2 = New ADOX.Index
        With indx2
            .Name = "OURNBR"
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx2)
        ' Third index, keyed on PINBR and then PINUMBER.
        indx3 = New ADOX.Index
        With indx3
            .Name = "PINBR"
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx3)
        ' Fourth index, keyed on FCTY and then NBR.
        indx4 = New ADOX.Index
        With indx4
            .Name = "FCTY"
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx4)
        With Cat
            ' This append is the step that actually writes the table and its four indexes into the
            ' database file. Everything before it only built the definition in memory.
            .Tables.Append(tbl)
        End With
        tbl = Nothing
        ' The connection is closed after the table append, so the file is no longer held open. The
        ' shared object variables are then set to Nothing so a later call starts from fresh
        ' objects.
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
    End Sub
End Module
