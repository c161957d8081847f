' Makes sure a password-protected Jet database file under LodrDir holds the LODRCRD table with its
' expected columns and indexes. It creates the file when it is missing, then opens an ADOX catalog
' over an ADODB connection and tries to append a fresh table definition. If that append fails with
' one specific error code, the code works on the table already in the catalog instead: it adds any
' of four later columns that are absent, and when the shared MTN flag is "Y" it rebuilds the
' indexes and sets MTN to "N". The connection is closed first, and only then is any captured error
' raised again.
Imports ADOX

Partial Module MfaTableStru

    Public Sub AdoLodRcrd()
        DbsName = LodrDir & "LODRCRD.MDB"
        TblName = "LODRCRD"

        ' Dir returns an empty string when no file matches, so this branch runs only when the MDB
        ' is absent. Creating it with the password in the connection string gives the new file
        ' that database password.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The file is opened with the same PSWD it was created with, so the password must not
        ' change between runs.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on, failures only set Err and execution continues. For that reason each result
        ' below is read from Err.Number rather than caught.
        On Error Resume Next

        ' The whole definition is built in memory only. Nothing reaches the database until
        ' Cat.Tables.Append below.
        tbl = New Table

        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 10)
            .Columns.Append("PROODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMCODE", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", DataTypeEnum.adVarWChar, 7)

            .Columns.Append("TEL1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("FAX1", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("EMAIL1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CNTY", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MDLR", DataTypeEnum.adVarWChar, 3)

            .Columns.Append("RATE", DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 8)
            .Columns.Append("DSCNTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("ODRAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("SHPAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAKER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIP", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ACNTER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MRP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("FINDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("PUMRK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("CHKDEL", DataTypeEnum.adDate, 10)
            .Columns.Append("SCHDEL", DataTypeEnum.adDate, 10)
            .Columns.Append("ETDTYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AIROCEAN", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ETATYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK3", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK4", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK5", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK6", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK7", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK8", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK9", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SHMK10", DataTypeEnum.adVarWChar, 20)

            .Columns.Append("PK01", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("NOTA", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTB", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTC", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTD", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTE", DataTypeEnum.adVarWChar, 75)

            .Columns.Append("PRDALL", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("NOMAKE", DataTypeEnum.adVarWChar, 1)

            ' Attributes is assigned, not combined, so every column ends up with only the nullable
            ' flag. Indexes run from 0, so a table of N columns visits 0 to N-1.
            Dim ColumnNbr As Integer
            For ColumnNbr = 0 To (tbl.Columns.Count - 1)
                .Columns.Item(ColumnNbr).Attributes = ColumnAttributesEnum.adColNullable
            Next ColumnNbr

            ' Each index has the same name as the single column it covers. The rebuild in the MTN
            ' branch deletes and re-creates these same seven names.
            .Indexes.Append("PROODR", "PROODR")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("MRPNBR", "MRPNBR")
            .Indexes.Append("CSTMCODE", "CSTMCODE")
            .Indexes.Append("CHKDEL", "CHKDEL")
            .Indexes.Append("SCHDEL", "SCHDEL")
            .Indexes.Append("ITMREC", "ITMREC")


        End With
        ' The table is created here, and only if no table of that name exists yet. Under Resume
        ' Next, any failure is left in Err for the test below.
        Cat.Tables.Append(tbl)

        ' Only this error code from the append leads to the column checks. Every other result,
        ' success included, goes to the Else branch, which closes the connection and raises any
        ' error left by the append.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' The append error is cleared so that ChgErr later reflects only the column and index
            ' work in this branch.
            Err.Clear()

            Dim ColumnNbr As Integer
            BB = ""
            ' This is a linear scan by name, and BB becomes "HAVE" on a match. The later scans
            ' reuse the same pattern with BB or AA1.
            For ColumnNbr = 0 To (Cat.Tables("LODRCRD").Columns.Count - 1)
                If Cat.Tables("LODRCRD").Columns(ColumnNbr).Name = "ETDTYPE" Then BB = "HAVE"
            Next ColumnNbr
            ' AIROCEAN is appended together with ETDTYPE, and that step depends only on whether
            ' ETDTYPE is missing. AIROCEAN's own presence is never checked.
            If BB <> "HAVE" Then
                Cat.Tables("LODRCRD").Columns.Append("ETDTYPE", DataTypeEnum.adVarWChar, 1)
                ' Setting Allow Zero Length to -1 (True) lets empty strings be stored in the new
                ' column. A fresh table gets no such setting here.
                Cat.Tables("LODRCRD").Columns("ETDTYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("LODRCRD").Columns.Append("AIROCEAN", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("LODRCRD").Columns("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            BB = ""

            BB = ""
            For ColumnNbr = 0 To (Cat.Tables("LODRCRD").Columns.Count - 1)
                If Cat.Tables("LODRCRD").Columns(ColumnNbr).Name = "ETATYPE" Then BB = "HAVE"
            Next ColumnNbr
            If BB <> "HAVE" Then
                Cat.Tables("LODRCRD").Columns.Append("ETATYPE", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("LODRCRD").Columns("ETATYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            BB = ""

            AA1 = ""
            For ColumnNbr = 0 To (Cat.Tables("LODRCRD").Columns.Count - 1)
                If Cat.Tables("LODRCRD").Columns(ColumnNbr).Name = "PRDALL" Then AA1 = "HAVE"
            Next ColumnNbr
            If AA1 <> "HAVE" Then
                Cat.Tables("LODRCRD").Columns.Append("PRDALL", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("LODRCRD").Columns("PRDALL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            AA1 = ""
            For ColumnNbr = 0 To (Cat.Tables("LODRCRD").Columns.Count - 1)
                If Cat.Tables("LODRCRD").Columns(ColumnNbr).Name = "NOMAKE" Then AA1 = "HAVE"
            Next ColumnNbr
            If AA1 <> "HAVE" Then
                Cat.Tables("LODRCRD").Columns.Append("NOMAKE", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("LODRCRD").Columns("NOMAKE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""


            ' Err is captured before the MTN branch because its Err.Clear would otherwise discard
            ' a failure from the column additions.
            Dim ChgErr As Integer = Err.Number
            Dim ChgDesc As String = Err.Description

            ' The index rebuild runs only when MTN is "Y" and only on this existing-table path.
            ' The delete-then-append order frees each name before it is re-created.
            If MTN = "Y" Then
                tbl = Nothing

                Cat.Tables("LODRCRD").Indexes.Delete("PROODR")
                Cat.Tables("LODRCRD").Indexes.Delete("ODRNBR")
                Cat.Tables("LODRCRD").Indexes.Delete("MRPNBR")
                Cat.Tables("LODRCRD").Indexes.Delete("CSTMCODE")
                Cat.Tables("LODRCRD").Indexes.Delete("CHKDEL")
                Cat.Tables("LODRCRD").Indexes.Delete("SCHDEL")
                Cat.Tables("LODRCRD").Indexes.Delete("ITMREC")
                ' Deletes of indexes that do not exist fail silently, and this clear discards
                ' those failures. Only errors from the re-appends can be recorded.
                Err.Clear()

                Cat.Tables("LODRCRD").Indexes.Append("PROODR", "PROODR")
                Cat.Tables("LODRCRD").Indexes.Append("ODRNBR", "ODRNBR")
                Cat.Tables("LODRCRD").Indexes.Append("MRPNBR", "MRPNBR")
                Cat.Tables("LODRCRD").Indexes.Append("CSTMCODE", "CSTMCODE")
                Cat.Tables("LODRCRD").Indexes.Append("CHKDEL", "CHKDEL")
                Cat.Tables("LODRCRD").Indexes.Append("SCHDEL", "SCHDEL")
                Cat.Tables("LODRCRD").Indexes.Append("ITMREC", "ITMREC")
                ' An earlier column error takes priority. An index error is kept only when ChgErr
                ' is still 0.
                If ChgErr = 0 Then ChgErr = Err.Number : ChgDesc = Err.Description

                ' Resetting MTN means the rebuild happens once, until the flag is set to "Y"
                ' again.
                MTN = "N"
            End If
            ' The connection is closed before any raise so that it is released even when the
            ' caller receives an error.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If ChgErr <> 0 Then
                ' Normal error handling is restored so the raise goes to the caller instead of
                ' being absorbed by Resume Next.
                On Error GoTo 0
                Err.Raise(ChgErr, , ChgDesc)
            End If

        Else
            ' This branch covers a successful append, where Err.Number is 0 and nothing is raised,
            ' as well as every error code other than the one tested above.
            Dim AppendErr As Integer = Err.Number
            Dim AppendDesc As String = Err.Description
            ' The values are copied before clean-up because Close could change or reset Err.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If AppendErr <> 0 Then
                ' The raise passes the append's original number and description on to the caller.
                On Error GoTo 0
                Err.Raise(AppendErr, , AppendDesc)
            End If
        End If

    End Sub


End Module
