' Three public routines each make sure a password-protected Jet database exists under ProdTempDir
' and holds a table named TABLE1 with a fixed layout. Each follows the same order. It creates the
' .MDB with ADOX if Dir finds no file, then opens the file through an ADODB connection using PSWD
' and binds an ADOX catalog to that connection. It then builds a table definition whose columns
' are all made nullable, appends it with errors suppressed, and closes and releases the connection
' and catalog. They share Cat, CatConn, tbl, strConn and AA, which are not declared in these
' routines, and read ProdTempDir, PSWD, PINO and MTN, so those must be set before a call. Only the
' TEMPMRPRCD.MDB routine does more work when Append reports its checked error number: it updates
' the TABLE1 already in the file.
Imports System.IO
Imports Microsoft.Win32
Imports ADOX
Imports JRO
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module MfaBrarorexA
    ''' <summary>
    ''' Ensures TEMPLODRD.MDB exists under ProdTempDir with its TABLE1 layout; calling it again
    ''' reopens the same file rather than replacing it.
    ''' </summary>
    Public Sub SelreliaTempLodrcd()
        ' Dir returns an empty string when no file matches, so the database is created only when
        ' the file is absent; putting PSWD in the Create string makes every later open of the file
        ' supply the same password.
        If Trim(Dir(ProdTempDir & "TEMPLODRD.MDB", FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdTempDir & "TEMPLODRD.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OFctyDir & "A000.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works through this password-bearing connection, so the table defined below
        ' is built inside TEMPLODRD.MDB.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdTempDir & "TEMPLODRD.MDB;Jet OLEDB:Database Password=" & PSWD & ";") '...5
        Cat.ActiveConnection = CatConn
        'secondry table------------------------------------------------------------------------
        On Error Resume Next
        ' From the On Error Resume Next above, a failure in any step is skipped and left in Err,
        ' which is read only after Tables.Append; the create and open steps earlier in the routine
        ' are not covered by it.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "TABLE1"
            ' The adVarWChar sizes cap the text length of each field, so PROODR and ODRNBR take at
            ' most 14 characters.
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MRPDTE", ADOX.DataTypeEnum.adDate, 10)
            ' Columns are appended without adColNullable, so each one is switched to it here and
            ' rows may leave any field Null; the bound is read from tbl.Columns.Count, so a column
            ' added to the list above is covered too.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes() = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index covers one column, takes that column's name and is appended without the
            ' unique flag, so repeated order or MRP numbers are accepted.
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("MRPNBR", "MRPNBR")
            .Indexes.Append("ODRNBR", "ODRNBR")

        End With
        ' The table is written to the file only at this call, and Err.Number now reflects this
        ' Append or any earlier failure in the definition.
        Cat.Tables.Append(tbl)
        ' Both branches close the connection and drop the catalog, so the file is released and the
        ' shared Cat and CatConn can be reused by the next routine; this routine does no follow-up
        ' work whatever the result.
        If Err.Number = -2147217857 Then
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same steps as SelreliaTempLodrcd for TEMPMRPRCD.MDB with a wider layout, plus an upgrade of
    ''' the existing TABLE1 in the error branch.
    ''' </summary>
    Public Sub SelreliaTempMrprcd()
        If Trim(Dir(ProdTempDir & "TEMPMRPRCD.MDB", FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdTempDir & "TEMPMRPRCD.MDB;Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProdTempDir & "TEMPMRPRCD.MDB;"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog uses this password-bearing connection, so TABLE1 is created inside
        ' TEMPMRPRCD.MDB.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ProdTempDir & "TEMPMRPRCD.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        'secondry table------------------------------------------------------------------------
        On Error Resume Next
        ' Errors from here on are suppressed by the On Error Resume Next above and surface only
        ' through the Err.Number check after Append.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = "TABLE1"
            .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("FINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MRPDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRPDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("IMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ITIMES", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("AMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ATIMES", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("PRDNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PRDODR", ADOX.DataTypeEnum.adDouble, 4)
            .Columns.Append("PRDDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PRDDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("RPRD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPDP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("IPRD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PTIMES", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("APRD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("APTIMES", ADOX.DataTypeEnum.adDouble, 2)
            ' MRPCLOSE is the column the error branch looks for, so a table created by this
            ' definition already has it and needs no upgrade.
            .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)

            ' Every column is made nullable, matching the attribute given to MRPCLOSE when it is
            ' added to an older table.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes() = ADOX.ColumnAttributesEnum.adColNullable
            Next

            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("MRPNBR", "MRPNBR")
            .Indexes.Append("MRPDATE", "MRPDATE")


        End With
        Cat.Tables.Append(tbl)
        ' In this branch tbl was not added, so the unused definition is dropped and the work moves
        ' to the TABLE1 found in Cat.Tables.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' AA becomes "HAVE" when any column is named MRPCLOSE; for example, a table created by
            ' this routine sets it and the Append below is skipped.
            For I As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "MRPCLOSE" Then
                    AA = "HAVE"
                End If
            Next
            If AA <> "HAVE" Then
                ' Older TABLE1s lack MRPCLOSE, so it is added here, nullable like the columns of a
                ' new table.
                Cat.Tables("TABLE1").Columns.Append(New ADOX.Column With {.Name = "MRPCLOSE", .Type = ADOX.DataTypeEnum.adDate, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
            End If
            ' AA is shared, so it is cleared here to keep the next check from starting with a
            ' leftover "HAVE".
            AA = ""
            ' With MTN "Y" the three indexes are dropped and rebuilt with the same names and
            ' columns; under On Error Resume Next, deleting an index that is missing fails quietly
            ' and the matching Append still creates it.
            If MTN = "Y" Then
                Cat.Tables("TABLE1").Indexes.Delete("PROODR")
                Cat.Tables("TABLE1").Indexes.Delete("MRPNBR")
                Cat.Tables("TABLE1").Indexes.Delete("MRPDATE")
                Cat.Tables("TABLE1").Indexes.Append("PROODR", "PROODR")
                Cat.Tables("TABLE1").Indexes.Append("MRPNBR", "MRPNBR")
                Cat.Tables("TABLE1").Indexes.Append("MRPDATE", "MRPDATE")

            End If

            ' The connection is closed only after the column and index changes, since they run
            ' through it.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            Exit Sub
        Else
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a per-PINO database: with PINO "A1" the file is ProdTempDir &amp; "A1.MDB", so PINO
    ''' must be set first and each distinct value gets its own file.
    ''' </summary>
    Public Sub SelreLiaTempModrFile()
        DbsName = ProdTempDir & PINO & ".MDB"
        ' TblName is shared and is read when the table below is named, so it is set before the
        ' definition is built.
        TblName = "TABLE1"
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' Passing -1 leaves the Options argument at ADO's unspecified default; the password is
        ' still needed because the file was created with PSWD.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", , , -1) '...5
        Cat.ActiveConnection = CatConn
        'secondry table------------------------------------------------------------------------
        On Error Resume Next
        ' Any error from this point is held in Err by the On Error Resume Next above rather than
        ' stopping the routine.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5) '0
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22) 'VarChar
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22) 'VarChar
            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22) 'VarChar '3
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22) 'VarChar
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15) 'VarChar
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30) 'VarChar
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1) 'VarChar
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30) 'VarChar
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
            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30) '10
            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30) '20
            '----------------------------------------------------------------------20/4/88
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adDouble, 7) '5
            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("RESQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)  ' 2 address

            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adDouble, 7) '10
            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)  ' 3 address

            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)

            .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)  '20
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1) '5
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)

            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("INSQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adDouble, 7) '15
            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("BATCH", ADOX.DataTypeEnum.adDouble, 2)
            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adDouble, 2)

            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1) '25
            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14) '30
            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14) '31
            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)  '32  '5/8/88
            .Columns.Append("SRCN", ADOX.DataTypeEnum.adDouble, 5)  '33  '8/06/2000
            .Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)  '34  '24/07/2000

            ' As in the other routines, every column becomes nullable so partially filled item
            ' rows can be stored.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes() = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' ITMREC, PRONBR, NBR and OURNBR each get a single-column index appended without the
            ' unique flag, so duplicate values in them are accepted.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
        End With
        Cat.Tables.Append(tbl)
        ' Both outcomes release tbl, the connection and the catalog the same way; an existing
        ' TABLE1 is neither checked nor changed, so a file made with fewer columns keeps its old
        ' layout.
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
