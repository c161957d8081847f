' Builds the empty Microsoft Access (Jet) files used for shipment invoice lines and for the
' customer list, using ADOX to define the tables and ADODB to hold the connection. Each routine
' first makes sure a password-protected database file exists. It then reopens that file with the
' same password, appends a table with every column nullable, adds indexes and releases its
' objects. Both routines work through the same shared variables (DbsName, TblName, strConn, Cat,
' CatConn, tbl), so they must not run at the same time, and each leaves those objects set to
' Nothing. No rows are written here; callers fill the tables afterwards.
Imports ADOX
Imports ADODB
Partial Module MfaTableStru
    ''' <summary>
    ''' Always ends with a freshly created, empty database for the current PINO, so any earlier
    ''' invoice file with that number is lost.
    ''' </summary>
    Public Sub AdoLodrShpInvoice()
        ' The path is joined directly, so LOdrInvoDir must end in a separator; for example a
        ' directory "C:\INV\" and PINO "P123" give "C:\INV\P123.MDB".
        DbsName = LOdrInvoDir & PINO & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so this branch only creates
        ' the file; the Else branch deletes the existing file first, because Catalog.Create cannot
        ' overwrite a file.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
           ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            ' Closing the connection that Create opened releases the new file before it is opened
            ' again below with a separate Connection.
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        Else
            ' If Kill fails, for example because the file is locked, the error leaves the routine
            ' before anything is recreated.
            Kill(DbsName)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
           ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' The password in this string must match the one used at creation, or opening the
        ' encrypted file fails.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' The catalog must be bound to an open connection before tables can be appended through
        ' it.
        Cat.ActiveConnection = CatConn
        tbl = New Table
        Dim I As Integer
        With tbl
            ' ParentCatalog ties the new table to the provider, so provider-specific column
            ' properties such as Attributes can be set before the table is appended.
            .ParentCatalog = Cat
            .Name = TblName
            ' For adDouble columns the size argument does not limit the value range, because
            ' Double is a fixed-size type; for adVarWChar columns it is the maximum number of
            ' characters.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("EQREC", ADOX.DataTypeEnum.adDouble, 5)
            ' The text columns below are variable-length Unicode (adVarWChar), so a value longer
            ' than its declared size, such as 23 characters in NBR, is rejected when a row is
            ' written.
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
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
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            ' Date columns (INDTE, INSDT and the DT01 to DT10 group) hold full date values, so the
            ' size of 10 does not describe a text format.
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("INSQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)

            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)

            ' Ten repeated groups follow, each a quantity (BQnn), a 16-character packing reference
            ' (PKnn) and a date (DTnn), for nn from 01 to 10; code reading them by number must
            ' keep this three-column pattern.
            .Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)

            ' Runs after every column is appended, so all of them, from ITMREC through DT10,
            ' accept Null; assigning Attributes replaces any earlier attribute value rather than
            ' adding to it.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Indexes are added to the table before it is appended, so they are created together
            ' with the table in one step.
            indx0 = New Index
            With indx0
                .Name = "ITMREC"
                ' When an Index column is named after an existing table column, the type and size
                ' arguments are not used to define it; the index points at the adDouble ITMREC
                ' column.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)
            ' The composite index lists PINO first, so it serves lookups by PINO alone as well as
            ' by PINO together with SRCN.
            indx1 = New Index
            With indx1
                .Name = "PINOSRCN"
                ' Neither index sets Unique or PrimaryKey, so duplicate ITMREC values and
                ' duplicate PINO and SRCN pairs are accepted.
                .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("SRCN", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)
        End With
        ' Appending writes the table definition and its two indexes to the database file.
        Cat.Tables.Append(tbl)
        ' Both branches release the same objects in the same order, so the cleanup does not depend
        ' on the error number; closing CatConn before dropping Cat lets the file be opened again
        ' by later code.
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

    ''' <summary>
    ''' Unlike the invoice routine, an existing customer list file is kept and reused, so data
    ''' already stored in it survives.
    ''' </summary>
    Public Sub AdoLcstmList()
        DbsName = LcstmDir & "LCSTMLST.MDB"
        TblName = "LCSTMLST"
        ' The database is created only when the file is absent; there is no Else branch deleting
        ' an existing file.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
           ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New Connection
        ' The same password as at creation is required to open the file, including when the file
        ' came from an earlier run.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors do not stop the routine; an error from appending a table that the
        ' reused file already holds, for instance, is skipped and the cleanup below still runs.
        On Error Resume Next
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' ITMREC here is a Double with no index on it, unlike the invoice table where ITMREC
            ' has its own index.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SIMPNAME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("AREA", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            ' As in the invoice table, every column is made nullable after all of them are
            ' appended, so a row may hold only a CODE and leave the rest empty.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Indexes.Append with two strings creates an index with the first name over the column
            ' given by the second, so three single-column, non-unique indexes are made, on CODE,
            ' NAME and ADD1.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
        End With
        ' If this append fails, the error is held in Err rather than thrown, and the table with
        ' its indexes is not added.
        Cat.Tables.Append(tbl)
        ' Both branches free the same objects, so the connection is closed and the shared
        ' variables are cleared whatever error number Err holds.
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

End Module
