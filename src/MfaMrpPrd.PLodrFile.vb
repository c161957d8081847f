Imports ADOX

Partial Module MfaMrpPrd
    ''' <summary>
    ''' Builds or upgrades the database file chosen by TODES and PLODR; it returns nothing and
    ''' leaves its results only on disk and in the shared variables it resets.
    ''' </summary>
    Public Sub PLodrFile()
        ' When TODES is exactly "CHQTY" the file goes under PrdDir2, otherwise under PrdDir, so
        ' the same PLODR name can exist in two folders.
        If TODES = "CHQTY" Then
            DbsName = PrdDir2 & PLODR & ".MDB"
        Else
            DbsName = PrdDir & PLODR & ".MDB"
        End If

        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches, so a new, empty database carrying the
        ' PSWD password is created only on the first run for this path.
        If Trim(Dir(DbsName)) = "" Then


            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass
            Cat.Create(strConn)
            ' Releasing the catalog here means the creating connection is not reused; the file is
            ' reopened below with an explicit connection.
            Cat = Nothing
        End If
        ' strConn is reset to a string without the password, but nothing later in this method
        ' reads it.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New CatalogClass
        CatConn = New ADODB.Connection
        ' The password must be supplied again because the file was created with one; the
        ' connection stays open until one of the two cleanup branches at the end closes it.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection lets the table and column changes below act
        ' directly on this file.
        Cat.ActiveConnection = CatConn

        ' From here on every runtime error is skipped and only recorded in Err, which the check
        ' after the table append relies on to tell a fresh table from an existing one.
        On Error Resume Next
        ' The full definition is built in memory first and written to the file only by the
        ' Tables.Append call after the With block.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("EQREC", DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("AXNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRONBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PROTYPE", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("GRADE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AORB", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("BOMHAVE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPSTAT", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)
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
            ' The quantity, date and flag columns from here down are included so that a newly
            ' created table already has every column the upgrade branch would otherwise add.
            .Columns.Append("QTY", DataTypeEnum.adDouble, 10)
            .Columns.Append("PACQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("NEEDPRDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("FROMAVSTKQ", DataTypeEnum.adDouble, 10)

            .Columns.Append("LSTKQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("HSTKQ", DataTypeEnum.adDouble, 10)

            .Columns.Append("TRMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("STKODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6)
            .Columns.Append("NW", DataTypeEnum.adDouble, 6)
            .Columns.Append("GW", DataTypeEnum.adDouble, 6)
            .Columns.Append("DOLAR", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", DataTypeEnum.adDouble, 10)
            .Columns.Append("QUP", DataTypeEnum.adDouble, 10)
            .Columns.Append("UP", DataTypeEnum.adDouble, 10)
            .Columns.Append("UPINV", DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CST", DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("MRPNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("INSMRP", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("INSDT", DataTypeEnum.adDate, 10)
            .Columns.Append("INSTYP", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSMRK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MEA", DataTypeEnum.adDouble, 7)
            .Columns.Append("TARQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PARQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("TSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("PSHQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("TEMQTY", DataTypeEnum.adDouble, 7)
            .Columns.Append("BATCH", DataTypeEnum.adDouble, 2)
            .Columns.Append("TEMBTH", DataTypeEnum.adDouble, 2)
            .Columns.Append("STKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("RPTMRK", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("INSTKNO", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PRODR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PINO", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("SRCN", DataTypeEnum.adDouble, 5)
            .Columns.Append("CSREC", DataTypeEnum.adDouble, 5)

            .Columns.Append("PRDQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("PRDQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPNEEDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPCANPRDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("TEMPUSEDQ", DataTypeEnum.adDouble, 10)
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("CHKDEL", DataTypeEnum.adDate, 10)
            .Columns.Append("SCHDEL", DataTypeEnum.adDate, 10)
            .Columns.Append("ETDTYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("AIROCEAN", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("ETATYPE", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHKPRDQ01", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ02", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ03", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ04", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKPRDQ05", DataTypeEnum.adDouble, 10)
            .Columns.Append("QTYOLD", DataTypeEnum.adDouble, 10)
            ' Each column appended above is marked nullable, so new rows may leave any field
            ' empty; the loop bound is read from the same column collection it changes.
            For I As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each call creates a single-column index named after its column, covering the record
            ' number, product, number, our-number and grade fields.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("GRADE", "GRADE")
        End With
        ' On success TABLE1 now exists with every column and index above, and the Else branch only
        ' has to close the connection.
        Cat.Tables.Append(tbl)
        ' Only this specific error code leads into the upgrade path; any other failure, or
        ' success, goes to the Else branch and simply closes the connection.
        If Err.Number = -2147217857 Then
            ' The unused in-memory table is dropped, and from here on the existing TABLE1 is
            ' always reached by name through the catalog.
            tbl = Nothing
            AA = ""

            ' STKQ serves as a marker for the older layout: if it is present, the whole list of
            ' older columns below is removed.
            For K As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(K).Name = "STKQ" Then
                    AA = "HAVE"
                End If
            Next
            If AA = "HAVE" Then
                ' If any one of these columns is absent, its Delete fails and is skipped because
                ' of Resume Next, so a partly cleaned table still loses whatever older columns
                ' remain.
                Cat.Tables.Item("TABLE1").Columns.Delete("STKQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("AVSTKQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("INSQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("ODRQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("PODQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("ACQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("DELEQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("STKRES")

                Cat.Tables.Item("TABLE1").Columns.Delete("PLNQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("MORQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("RESQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("MINPQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("CHKQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("PKCKQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("DIFQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("PLDIF")
                Cat.Tables.Item("TABLE1").Columns.Delete("BONLQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("BLRSQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("ONLQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ1")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ2")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ3")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ4")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ5")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ6")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ7")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ8")
                Cat.Tables.Item("TABLE1").Columns.Delete("PONLQ9")
                Cat.Tables.Item("TABLE1").Columns.Delete("POLMK")
                Cat.Tables.Item("TABLE1").Columns.Delete("ONLMK")
                Cat.Tables.Item("TABLE1").Columns.Delete("RSMK")
                Cat.Tables.Item("TABLE1").Columns.Delete("PSTKQ")

            End If
            ' AA is cleared before each scan so a result from the previous check cannot carry
            ' over.
            AA = ""


            ' PRDQ05 is the marker for the whole group of five period quantities plus the three
            ' TEMP columns; the group is added only when PRDQ05 is missing.
            For K As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(K).Name = "PRDQ05" Then
                    AA = "HAVE"
                End If
            Next
            If AA <> "HAVE" Then
                With Cat.Tables.Item("TABLE1").Columns

                    ' Trace of a partial group: if a file already had PRDQ01 but not PRDQ05, this
                    ' Append fails and is skipped, and the later appends still add PRDQ02 to
                    ' PRDQ05.
                    .Append("PRDQ01", DataTypeEnum.adDouble, 10)

                    ' Setting the Jet property to -1, which is true in COM, allows empty strings
                    ' in the newly added column; the column must be appended before Item can find
                    ' it by name.
                    .Item("PRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("PRDQ02", DataTypeEnum.adDouble, 10)

                    .Item("PRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1


                    .Append("PRDQ03", DataTypeEnum.adDouble, 10)

                    .Item("PRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("PRDQ04", DataTypeEnum.adDouble, 10)

                    .Item("PRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("PRDQ05", DataTypeEnum.adDouble, 10)

                    .Item("PRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1


                    .Append("TEMPNEEDQ", DataTypeEnum.adDouble, 10)

                    .Item("TEMNEEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1


                    .Append("TEMPCANPRDQ", DataTypeEnum.adDouble, 10)

                    .Item("TEMCANPRDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1


                    .Append("TEMPUSEDQ", DataTypeEnum.adDouble, 10)

                    .Item("TEMPUSEDQ").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                End With
            End If
            AA1 = ""

            ' A separate flag, AA1, drives the same check for the CHKPRDQ group, using CHKPRDQ05
            ' as its marker.
            For K As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(K).Name = "CHKPRDQ05" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                With Cat.Tables.Item("TABLE1").Columns

                    .Append("CHKPRDQ01", DataTypeEnum.adDouble, 10)

                    .Item("CHKPRDQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("CHKPRDQ02", DataTypeEnum.adDouble, 10)

                    .Item("CHKPRDQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1


                    .Append("CHKPRDQ03", DataTypeEnum.adDouble, 10)

                    .Item("CHKPRDQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("CHKPRDQ04", DataTypeEnum.adDouble, 10)

                    .Item("CHKPRDQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                    .Append("CHKPRDQ05", DataTypeEnum.adDouble, 10)

                    .Item("CHKPRDQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1

                End With
            End If
            AA1 = ""
            AA1 = ""
            ' QTYOLD is checked on its own and added as a single column when absent, so files that
            ' already have the other groups still receive it.
            For K As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(K).Name = "QTYOLD" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                With Cat.Tables.Item("TABLE1").Columns
                    .Append("QTYOLD", DataTypeEnum.adDouble, 10)
                    .Item("QTYOLD").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                End With
            End If
            AA1 = ""


            ' Closing the connection and clearing both objects releases the file so that other
            ' code can open it; this cleanup runs only on the upgrade path.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing


        Else
            ' Reached after a successful create or after any other error code; the same connection
            ' and catalog cleanup is repeated here so that both paths leave the shared variables
            ' cleared.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub
End Module
