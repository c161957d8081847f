' Builds or upgrades the order-record Jet database. It picks the file from CaseType, TODES and
' ChOrTwMdb into DbsName, creates that file with password PSWD when it is missing, then tries to
' add a fresh TABLE1 through ADOX. When appending the table raises error -2147217857, the existing
' TABLE1 instead gains any later columns it lacks, and when MTN is "Y" its five named indexes are
' dropped and re-added. The module fields DbsName, TblName, strConn, Cat, CatConn and tbl carry
' state between these steps, and Cat and CatConn are closed and cleared on both exits.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX
Imports JRO
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO


Partial Module MfaBrarorexA

    ''' <summary>
    ''' Takes no arguments and returns nothing; its inputs are module fields, and its results are
    ''' the database file on disk plus DbsName and TblName.
    ''' </summary>
    Public Sub AdoMaodRcrd()
        ' Under SELRELIA, NOMRP maps to StkDir & "PMAODRCD.MDB" whatever ChOrTwMdb holds, since
        ' both inner branches give the same path. Only other destinations split by site: for
        ' example, ChOrTwMdb "TW" gives LfaTwOdrDir & "MAODRCRD.MDB" and anything else gives
        ' LfaChOdrDir & "MAODRCRD.MDB".
        If CaseType = "SELRELIA" Then
            If TODES = "NOMRP" Then
                If ChOrTwMdb = "TW" Then
                    DbsName = StkDir & "PMAODRCD.MDB"
                Else
                    DbsName = StkDir & "PMAODRCD.MDB"
                End If
            Else
                If ChOrTwMdb = "TW" Then
                    DbsName = LfaTwOdrDir & "MAODRCRD.MDB"
                Else
                    DbsName = LfaChOdrDir & "MAODRCRD.MDB"
                End If
            End If
        Else
            ' Outside SELRELIA ChOrTwMdb is ignored: NOMRP goes to StkDir & "PMAODRCD.MDB" and
            ' every other TODES value goes to LfaChOdrDir & "MAODRCRD.MDB".
            If TODES = "NOMRP" Then
                DbsName = StkDir & "PMAODRCD.MDB"
            Else
                DbsName = LfaChOdrDir & "MAODRCRD.MDB"
            End If
        End If
        ' The upgrade branch below looks the table up by the literal "TABLE1", so TblName must
        ' stay equal to it.
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so a database is created only when
        ' none exists at the path; the password set in this string must match the PSWD used by the
        ' open below.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
                      ";" & "Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            ' The connection that Create opened is closed before the catalog is released; the file
            ' is reopened with its own connection below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        ' The table append and every upgrade call below work through this connection, so this
        ' password must be the one the file was created with.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & _
                     ";" & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)

        Cat.ActiveConnection = CatConn

        ' From here on every error is suppressed, including failed column, property, index and
        ' delete calls; only Err.Number after Cat.Tables.Append picks the branch.
        On Error Resume Next

        tbl = New ADOX.Table

        With tbl

            .ParentCatalog = Cat
            .Name = TblName

            ' Columns are only collected on the unattached table object and nothing reaches the
            ' file until Cat.Tables.Append. A column added to this list reaches existing files
            ' only if the upgrade branch also gets a presence check and append for it.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("MAODNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMCODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("MDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SHPAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("ACNTER", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("FINDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SHMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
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
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("NOTA", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTB", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTC", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTD", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("NOTE", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("JOINMRP", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("JOINMSTK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TOALLMRK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPTIME", ADOX.DataTypeEnum.adVarWChar, 6)
            .Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("NOMAKE", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Every column is marked nullable so rows can be written with any of these fields left
            ' unset.
            For zz As Integer = 0 To tbl.Columns.Count - 1
                .Columns(zz).Attributes = ColumnAttributesEnum.adColNullable
            Next

            ' Each index covers one column and is named after it; the MTN rebuild below deletes
            ' and re-adds exactly these five names, so the two lists must stay in step.
            .Indexes.Append("MAODNBR", "MAODNBR")
            .Indexes.Append("ODRNBR", "ODRNBR")
            .Indexes.Append("ODRDTE", "ODRDTE")
            .Indexes.Append("DELDTE", "DELDTE")
            .Indexes.Append("ITMREC", "ITMREC")

        End With

        ' Columns and indexes only reach the file here, when the table is appended to the catalog.
        Cat.Tables.Append(tbl)

        ' On this error code the new table is discarded and the existing TABLE1 is upgraded in
        ' place. Each check below scans the column names, sets a flag to "HAVE" on a match, and
        ' appends only when the flag was not set.
        If Err.Number = -2147217857 Then
            tbl = Nothing

            AA1 = ""

            For xq As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(xq).Name = "TOALLMRK" Then AA1 = "HAVE"
            Next

            If AA1 <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("TOALLMRK", ADOX.DataTypeEnum.adVarWChar, 1)

                    ' True sets Jet's Allow Zero Length property on the newly added column; any
                    ' error this assignment raises is suppressed by On Error Resume Next.
                    .Columns!TOALLMRK.Properties("Jet OLEDB:Allow Zero Length").Value = True

                End With
            End If

            AA1 = ""

            For zq As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' This check records its result in AA, not AA1.
                If Cat.Tables("TABLE1").Columns(zq).Name = "MRPCLOSE" Then AA = "HAVE"
            Next

            If AA <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("MRPCLOSE", ADOX.DataTypeEnum.adDate, 10)

                    .Columns!MRPCLOSE.Properties("Jet OLEDB:Allow Zero Length").Value = True

                End With
            End If

            BB = ""

            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "JOINMRP" Then BB = "HAVE"
            Next

            If BB <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("JOINMRP", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!JOINMRP.Properties("Jet OLEDB:Allow Zero Length").Value = True

                End With
            End If

            BB = ""
            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "JOINMSTK" Then BB = "HAVE"
            Next

            If BB <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("JOINMSTK", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!JOINMSTK.Properties("Jet OLEDB:Allow Zero Length").Value = True

                End With
            End If

            BB = ""

            BB = ""

            ' The presence of PROODR, which the create list above does not contain, decides
            ' whether ETDTYPE and AIROCEAN are added. If either already exists, its Append fails
            ' and the error is suppressed.
            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "PROODR" Then BB = "HAVE"
            Next

            If BB <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("ETDTYPE", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!ETDTYPE.Properties("Jet OLEDB:Allow Zero Length").Value = True

                    .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!AIROCEAN.Properties("Jet OLEDB:Allow Zero Length").Value = True

                End With
            End If

            BB = ""
            BB = ""
            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "ETATYPE" Then BB = "HAVE"
            Next

            If BB <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("ETATYPE", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!ETATYPE.Properties("Jet OLEDB:Allow Zero Length").Value = True


                End With
            End If

            BB = ""
            ' The MRPTIME and PRDALL checks use BB1 as their flag.
            BB1 = ""
            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "MRPTIME" Then BB1 = "HAVE"
            Next

            If BB1 <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("MRPTIME", ADOX.DataTypeEnum.adVarWChar, 6)

                    .Columns!MRPTIME.Properties("Jet OLEDB:Allow Zero Length").Value = True


                End With
            End If

            BB1 = ""
            For zw As Integer = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(zw).Name = "PRDALL" Then BB1 = "HAVE"
            Next

            ' PRDALL stands for the pair PRDALL and NOMAKE: when PRDALL is present, NOMAKE is
            ' assumed present too and is not checked.
            If BB1 <> "HAVE" Then
                With Cat.Tables("TABLE1")
                    .Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!PRDALL.Properties("Jet OLEDB:Allow Zero Length").Value = True

                    'NOMAKE
                    .Columns.Append("NOMAKE", ADOX.DataTypeEnum.adVarWChar, 1)

                    .Columns!NOMAKE.Properties("Jet OLEDB:Allow Zero Length").Value = True


                End With
            End If

            BB1 = ""
            BB1 = ""
            BB1 = ""
            DD1 = ""
            EE1 = ""
            FF1 = ""
            GG1 = ""
            HH1 = ""
            ' When MTN is "Y" the five named indexes are rebuilt. Each one found is deleted, then
            ' re-added as a single-column index on the column of the same name. All deletes run
            ' before any re-append, and an index missing from the file is not created here.
            If MTN = "Y" Then
                For jv As Integer = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                    If Cat.Tables("TABLE1").Indexes(jv).Name = "MAODNBR" Then DD1 = "HAVE"
                    If Cat.Tables("TABLE1").Indexes(jv).Name = "ODRNBR" Then EE1 = "HAVE"
                    If Cat.Tables("TABLE1").Indexes(jv).Name = "ODRDTE" Then FF1 = "HAVE"
                    If Cat.Tables("TABLE1").Indexes(jv).Name = "DELDTE" Then GG1 = "HAVE"
                    If Cat.Tables("TABLE1").Indexes(jv).Name = "ITMREC" Then HH1 = "HAVE"
                Next

                If DD1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Delete("MAODNBR")
                If EE1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Delete("ODRNBR")
                If FF1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Delete("ODRDTE")
                If GG1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Delete("DELDTE")
                If HH1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Delete("ITMREC")

                If DD1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Append("MAODNBR", "MAODNBR")
                If EE1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Append("ODRNBR", "ODRNBR")
                If FF1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Append("ODRDTE", "ODRDTE")
                If GG1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Append("DELDTE", "DELDTE")
                If HH1 = "HAVE" Then Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC")
            End If

            DD1 = ""
            EE1 = ""
            FF1 = ""
            GG1 = ""
            HH1 = ""

            ' MTN is cleared only on this upgrade branch. When the table is newly created, MTN
            ' keeps its value for the next call that finds an existing TABLE1.
            MTN = "N"

            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Reached both when TABLE1 was created and on any other error code; either way the
            ' objects are released with no further handling.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub
End Module
