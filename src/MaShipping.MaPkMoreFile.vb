' Makes sure the password-protected Jet database PKMORE.MDB in MaPkDir exists and holds a PIRECORD
' table with the current 216-column layout. MaPkMoreFile creates the file if Dir cannot find it,
' then opens an ADOX catalog over a password connection and tries to append a freshly built table.
' If that append fails with one particular error code, it counts the fields of the existing
' PIRECORD and, for counts of 213 or 215, brings the trailing BATCH, ACODR and INSUR columns into
' line. The work runs through shared module variables such as Cat, CatConn and tbl, which are
' released at the end.
Imports ADOX.DataTypeEnum
Partial Module MaShipping
    ''' <summary>
    ''' Leaves DbsName and TblName set to the database path and table name. Failures while creating
    ''' or opening the database are not trapped, because On Error Resume Next only starts after the
    ''' catalog is connected.
    ''' </summary>
    Public Sub MaPkMoreFile()
        Dim X As Integer
        DbsName = MaPkDir & "PKMORE.MDB"
        TblName = "PIRECORD"
        ' Dir returns an empty string when no file matches, so a new, empty database is created
        ' only when PKMORE.MDB is absent; the password in PSWD is applied at creation, so every
        ' later open must supply it.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' The creating catalog is dropped so the file can be reopened through a fresh catalog
            ' and connection below.
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The catalog works over this explicit, password-bearing connection; both branches at the
        ' end close CatConn.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here any error is swallowed and execution continues, so a failed Columns.Append or
        ' Tables.Append does not stop the sub; the check after Tables.Append relies on Err still
        ' holding the latest error.
        On Error Resume Next
        tbl = New ADOX.Table
        ' The full layout is 216 columns in this order; 202 is adVarWChar and 5 is adDouble in
        ' ADO's DataTypeEnum, so the text columns are Unicode variable-length fields with the
        ' given maximum length.
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("PINUMBER", 202, 14)
            .Columns.Append("ODRNBR", 202, 14)
            .Columns.Append("CSODR", 202, 14)
            .Columns.Append("DATE", 202, 20)
            .Columns.Append("CUSTOMER", 202, 60)
            .Columns.Append("LCCSTM", 202, 60)
            .Columns.Append("TLE", 202, 14)
            .Columns.Append("ADDRESS", 202, 60)
            .Columns.Append("LCADA", 202, 60)
            .Columns.Append("CITY", 202, 60)
            .Columns.Append("LCADB", 202, 60)
            .Columns.Append("COUNTRY", 202, 14)
            .Columns.Append("TERMS", 202, 30)
            .Columns.Append("PTERM", 202, 30)
            .Columns.Append("HEAD", 202, 80)
            .Columns.Append("RATE", adDouble, 7)
            .Columns.Append("QRAT", adDouble, 7)
            .Columns.Append("QPFT", adDouble, 7)
            .Columns.Append("QDLR", 202, 3)
            .Columns.Append("QCAC", 202, 1)
            .Columns.Append("FREIGHT", adDouble, 7)
            .Columns.Append("AM", 202, 1)
            .Columns.Append("MRP", 202, 1)
            .Columns.Append("TYPE", 202, 3)
            .Columns.Append("MAKER", 202, 15)
            .Columns.Append("KEYIN", 202, 15)
            .Columns.Append("PUMRK", 202, 1)
            .Columns.Append("SHMK", 202, 1)
            .Columns.Append("INSTK", 202, 1)
            .Columns.Append("OTMKA", 202, 1)
            .Columns.Append("OTMKB", 202, 1)
            .Columns.Append("TODRNBR", 202, 14)
            .Columns.Append("ODRDTE", adDate, 10)
            .Columns.Append("DELDTE", adDate, 10)
            .Columns.Append("NODRDTE", adDate, 10)
            .Columns.Append("NDELDTE", adDate, 10)
            .Columns.Append("TERM1", 202, 80)
            .Columns.Append("TERM2", 202, 80)
            .Columns.Append("TERM3", 202, 80)
            .Columns.Append("TERM4", 202, 80)
            .Columns.Append("TERM5", 202, 80)
            .Columns.Append("TERM6", 202, 80)
            .Columns.Append("TERM7", 202, 80)
            .Columns.Append("TERM8", 202, 80)
            .Columns.Append("TERM9", 202, 80)
            .Columns.Append("TERM10", 202, 80)
            .Columns.Append("SHMK1", 202, 20)
            .Columns.Append("SHMK2", 202, 20)
            .Columns.Append("SHMK3", 202, 20)
            .Columns.Append("SHMK4", 202, 20)
            .Columns.Append("SHMK5", 202, 20)
            .Columns.Append("SHMK6", 202, 20)
            .Columns.Append("SHMK7", 202, 20)
            .Columns.Append("SHMK8", 202, 20)
            .Columns.Append("SHMK9", 202, 20)
            .Columns.Append("SHMK10", 202, 20)
            .Columns.Append("SDMK1", 202, 15)
            .Columns.Append("SDMK2", 202, 15)
            .Columns.Append("SDMK3", 202, 15)
            .Columns.Append("SDMK4", 202, 15)
            .Columns.Append("SDMK5", 202, 15)
            .Columns.Append("SDMK6", 202, 15)
            .Columns.Append("SDMK7", 202, 15)
            .Columns.Append("SDMK8", 202, 15)
            .Columns.Append("SDMK9", 202, 15)
            .Columns.Append("SDMK10", 202, 15)
            .Columns.Append("PK01", 202, 16)
            .Columns.Append("PK02", 202, 16)
            .Columns.Append("PK03", 202, 16)
            .Columns.Append("PK04", 202, 16)
            .Columns.Append("PK05", 202, 16)
            .Columns.Append("PK06", 202, 16)
            .Columns.Append("PK07", 202, 16)
            .Columns.Append("PK08", 202, 16)
            .Columns.Append("PK09", 202, 16)
            .Columns.Append("PK10", 202, 16)
            .Columns.Append("PK11", 202, 16)
            .Columns.Append("PK12", 202, 16)
            .Columns.Append("PK13", 202, 16)
            .Columns.Append("PK14", 202, 16)
            .Columns.Append("PK15", 202, 16)
            .Columns.Append("PK16", 202, 16)
            .Columns.Append("PK17", 202, 16)
            .Columns.Append("PK18", 202, 16)
            .Columns.Append("PK19", 202, 16)
            .Columns.Append("PK20", 202, 16)
            .Columns.Append("OLN11", 202, 80)
            .Columns.Append("OLN12", 202, 80)
            .Columns.Append("OLN13", 202, 80)
            .Columns.Append("OLN14", 202, 80)
            .Columns.Append("OLN15", 202, 80)
            .Columns.Append("OLN16", 202, 80)
            .Columns.Append("OLN17", 202, 80)
            .Columns.Append("OLN18", 202, 80)
            .Columns.Append("OLN19", 202, 80)
            .Columns.Append("OLN20", 202, 80)
            .Columns.Append("OLN21", 202, 80)
            .Columns.Append("OLN22", 202, 80)
            .Columns.Append("OLN23", 202, 80)
            .Columns.Append("OLN24", 202, 80)
            .Columns.Append("OLN25", 202, 80)
            .Columns.Append("OLN26", 202, 80)
            .Columns.Append("OLN27", 202, 80)
            .Columns.Append("OLN28", 202, 80)
            .Columns.Append("OLN29", 202, 80)
            .Columns.Append("OLN30", 202, 80)
            .Columns.Append("OLN31", 202, 80)
            .Columns.Append("OLN32", 202, 80)
            .Columns.Append("OLN33", 202, 80)
            .Columns.Append("OLN34", 202, 80)
            .Columns.Append("OLN35", 202, 80)
            .Columns.Append("OLN36", 202, 80)
            .Columns.Append("OLN37", 202, 80)
            .Columns.Append("OLN38", 202, 80)
            .Columns.Append("OLN39", 202, 80)
            .Columns.Append("OLN40", 202, 80)
            .Columns.Append("OLN41", 202, 80)
            .Columns.Append("OLN42", 202, 80)
            .Columns.Append("OLN43", 202, 80)
            .Columns.Append("OLN44", 202, 80)
            .Columns.Append("OLN45", 202, 80)
            .Columns.Append("OLN46", 202, 80)
            .Columns.Append("OLN47", 202, 80)
            .Columns.Append("OLN48", 202, 80)
            .Columns.Append("OLN49", 202, 80)
            .Columns.Append("OLN50", 202, 80)
            .Columns.Append("FOBA", adDouble, 11)
            .Columns.Append("FRTA", adDouble, 11)
            .Columns.Append("ISUA", adDouble, 11)
            .Columns.Append("CIFA", adDouble, 11)
            .Columns.Append("OTPN1", 202, 55)
            .Columns.Append("OTPN2", 202, 55)
            .Columns.Append("OTPN3", 202, 55)
            .Columns.Append("OTPN4", 202, 55)
            .Columns.Append("OTPN5", 202, 55)
            .Columns.Append("OTPN6", 202, 55)
            .Columns.Append("OTPNA1", 5, 9)
            .Columns.Append("OTPNA2", 5, 9)
            .Columns.Append("OTPNA3", 5, 9)
            .Columns.Append("OTPNA4", 5, 9)
            .Columns.Append("OTPNA5", 5, 9)
            .Columns.Append("OTPNA6", 5, 9)
            .Columns.Append("OTDE1", 202, 55)
            .Columns.Append("OTDE2", 202, 55)
            .Columns.Append("OTDE3", 202, 55)
            .Columns.Append("OTDE4", 202, 55)
            .Columns.Append("OTDE5", 202, 55)
            .Columns.Append("OTDE6", 202, 55)
            .Columns.Append("OTDEA1", 5, 9)
            .Columns.Append("OTDEA2", 5, 9)
            .Columns.Append("OTDEA3", 5, 9)
            .Columns.Append("OTDEA4", 5, 9)
            .Columns.Append("OTDEA5", 5, 9)
            .Columns.Append("OTDEA6", 5, 9)
            .Columns.Append("FOBI", adDouble, 11)
            .Columns.Append("FRTI", adDouble, 11)
            .Columns.Append("ISUI", adDouble, 11)
            .Columns.Append("CIFI", adDouble, 11)
            .Columns.Append("OTPI1", 202, 55)
            .Columns.Append("OTPI2", 202, 55)
            .Columns.Append("OTPI3", 202, 55)
            .Columns.Append("OTPI4", 202, 55)
            .Columns.Append("OTPI5", 202, 55)
            .Columns.Append("OTPI6", 202, 55)
            .Columns.Append("OTPIA1", 5, 9)
            .Columns.Append("OTPIA2", 5, 9)
            .Columns.Append("OTPIA3", 5, 9)
            .Columns.Append("OTPIA4", 5, 9)
            .Columns.Append("OTPIA5", 5, 9)
            .Columns.Append("OTPIA6", 5, 9)
            .Columns.Append("OTDI1", 202, 55)
            .Columns.Append("OTDI2", 202, 55)
            .Columns.Append("OTDI3", 202, 55)
            .Columns.Append("OTDI4", 202, 55)
            .Columns.Append("OTDI5", 202, 55)
            .Columns.Append("OTDI6", 202, 55)
            .Columns.Append("OTDIA1", 5, 9)
            .Columns.Append("OTDIA2", 5, 9)
            .Columns.Append("OTDIA3", 5, 9)
            .Columns.Append("OTDIA4", 5, 9)
            .Columns.Append("OTDIA5", 5, 9)
            .Columns.Append("OTDIA6", 5, 9)
            .Columns.Append("LSTRM", 202, 62)
            .Columns.Append("UDLR", 202, 18)
            .Columns.Append("SHDT", 202, 14)
            .Columns.Append("VESSEL", 202, 30)
            .Columns.Append("SHPRT", 202, 30)
            .Columns.Append("TRSPT", 202, 30)
            .Columns.Append("DESTN", 202, 50)
            .Columns.Append("DESA", 202, 80)
            .Columns.Append("DESB", 202, 80)
            .Columns.Append("LCID", 202, 55)
            .Columns.Append("LCOPDT", 202, 51)
            .Columns.Append("LCBK", 202, 55)
            .Columns.Append("LIDMK", 202, 1)
            .Columns.Append("INT11", 202, 80)
            .Columns.Append("INT12", 202, 80)
            .Columns.Append("INT13", 202, 80)
            .Columns.Append("INT14", 202, 80)
            .Columns.Append("BLNBR", 202, 15)
            .Columns.Append("INDT", 202, 14)
            .Columns.Append("INNBR", 202, 14)
            .Columns.Append("PKGS1", 202, 45)
            .Columns.Append("PKGS2", 202, 45)
            .Columns.Append("PKCBC", 202, 15)
            .Columns.Append("WTCBC", 202, 3)
            .Columns.Append("PKINV", 202, 15)
            .Columns.Append("WTINV", 202, 3)
            .Columns.Append("PKNOS", 202, 40)
            .Columns.Append("LCNO", 202, 25)
            .Columns.Append("BCTRM", 202, 20)
            .Columns.Append("BCTM1", 202, 40)
            .Columns.Append("BCTM2", 202, 40)
            ' BATCH, ACODR and INSUR are the last three columns; the upgrade branch below re-adds
            ' exactly these three, so their names, types and sizes must stay in step with the
            ' versions there.
            .Columns.Append("BATCH", 202, 2)
            .Columns.Append("ACODR", 202, 14)
            .Columns.Append("INSUR", 5, 8)
            ' Attributes value 2 is adColNullable, so every column of a new table accepts Null;
            ' the loop has to run after the last Append so no column is missed.
            For X = 0 To tbl.Columns.Count - 1
                .Columns(X).Attributes = 2
            Next X
            ' The index covers the pair PINUMBER and BATCH, so both columns must already be in the
            ' table before the index is appended.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PKMORE"
                .Columns.Append("PINUMBER")
                .Columns.Append("BATCH")
            End With
            tbl.Indexes.Append(indx0)
        End With
        ' Appending the table is what writes the schema to the database. If it fails, On Error
        ' Resume Next lets control reach the check below with the error in Err.
        Cat.Tables.Append(tbl)
        ' Only this specific error code leads to inspecting and upgrading the existing table; no
        ' error, or any other error, goes straight to the cleanup in the Else branch.
        If Err.Number = -2147217857 Then

            ' A separate late-bound connection is used just to read the field count of the
            ' existing table.
            Conn10 = CreateObject("ADODB.Connection")
            Rs10 = CreateObject("ADODB.Recordset")
            ' The trailing semicolon in Mdb10 separates Data Source from the password attribute
            ' joined on in the next line.
            Mdb10 = MaPkDir & "PKMORE.MDB;"
            Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The constants are adUseServer, adOpenKeyset, adLockOptimistic and adCmdTableDirect
            ' (&H200), so the table name is opened directly rather than run as SQL.
            Rs10.CursorLocation = 2
            SqlString10 = "PIRECORD"

            Rs10.Open(SqlString10, Conn10, 1, 3, &H200)
            ' DD holds the current column count and selects the upgrade path. The recordset and
            ' connection are closed before the catalog alters the table, so they do not keep it
            ' open.
            DD = Rs10.Fields.Count

            Rs10.Close()
            Conn10.Close()

            ' Example: an existing table with 213 fields gains BATCH, ACODR and INSUR, giving 213
            ' + 3 = 216, the same count as a freshly built table; any other count, including 216,
            ' is left unchanged.
            If DD = 213 Then
                Cat.Tables("PIRECORD").Columns.Append("BATCH", 202, 2)
                ' Allow Zero Length set to -1 (True) lets the column accept empty strings as well
                ' as Null.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", 202, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", 5, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            ElseIf DD = 215 Then
                Cat.Tables("PIRECORD").Columns.Delete("ACODR")
                Cat.Tables("PIRECORD").Columns.Delete("INSUR")
                Cat.Tables("PIRECORD").Columns.Append("BATCH", 202, 2)
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("ACODR", 202, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables("PIRECORD").Columns.Append("INSUR", 5, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' The same release steps appear in both branches; the connection closed here is the
            ' catalog's CatConn, not Conn10.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached when the new table was created or the append failed with a different error.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub
End Module
