' Ensures that a Jet database file named after PINO holds a table TABLE1 with the expected columns
' and indexes. AdoLodrFile chooses the folder from TODES and creates the password-protected .MDB
' if the file is missing. It then opens the file through an ADODB connection bound to an ADOX
' catalog and tries to append a freshly defined TABLE1. When that append fails with one specific
' error number, it inspects the existing TABLE1 and upgrades it in place by adding missing
' columns, widening PSTA and adding or rebuilding indexes. All working state lives in module-level
' variables shared with the rest of the program, and both paths close CatConn and release the
' catalog before returning.
Partial Module MfaTableStru

    ''' <summary>
    ''' TODES, LodrDir or LodrDir2, PINO and PSWD must be set before the call. The file name is
    ''' plain concatenation, so the folder value needs its own trailing separator: a LodrDir of "D\"
    ''' and a PINO of "A1" give "D\A1.MDB".
    ''' </summary>
    Public Sub AdoLodrFile()
        ' Only the exact value "PROD2" selects LodrDir2; any other TODES value, including an empty
        ' one, uses LodrDir.
        If TODES = "PROD2" Then
            DbsName = LodrDir2 & PINO & ".MDB"
        Else
            DbsName = LodrDir & PINO & ".MDB"
        End If
        ' The new-table definition uses TblName, but the upgrade branch spells "TABLE1" literally,
        ' so the two must stay equal.
        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when the file is absent. An existing file is never recreated or overwritten here.
        If Trim(Dir(DbsName)) = "" Then
            ' The new file is protected with PSWD. The open below passes the same password, so
            ' PSWD must hold the same value for both steps.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes the empty .MDB and leaves the catalog holding an open
            ' connection to it.
            Cat.Create(strConn)
            ' That connection is closed and the catalog dropped so the file can be opened afresh
            ' below through a separately owned connection, whether it was just created or already
            ' existed.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        ' One ADODB connection is opened and handed to the catalog. The same CatConn later serves
        ' both the ADOX schema changes and the recordset passes that copy PSTA values.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here to the end of the Sub, every statement that raises an error is skipped and
        ' execution goes on. A failed column, index or recordset step does not stop the rest, and
        ' the outcome of the table append is judged only by reading Err.Number afterwards.
        On Error Resume Next

        ' The full current layout is built in memory. Nothing reaches the file until
        ' Cat.Tables.Append.
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before the columns are appended ties the table to the open
            ' catalog, so provider-specific column settings can be reached before the table exists
            ' in the file.
            .ParentCatalog = Cat
            .Name = TblName

            ' This order is the column order of a freshly created table. An upgraded table
            ' receives its missing columns at the end instead, so the two layouts share names but
            ' not positions.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("EQREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRODES2", ADOX.DataTypeEnum.adVarWChar, 30)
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
            .Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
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
            ' BQ, PK and DT come in ten numbered triples, 01 to 10. The upgrade branch adds all
            ' thirty together, keyed on BQ01 alone.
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
            ' The upgrade branch adds BOMHAVE and MRPSTAT as a pair, keyed on BOMHAVE alone.
            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Assigning Attributes replaces the whole flag value with adColNullable, so every
            ' column of a freshly created table accepts Null. The loop runs over all columns
            ' defined above, before the table is appended.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each of the eight indexes covers the one column of the same name and uses ADOX
            ' default properties. The upgrade branch checks or rebuilds indexes under these same
            ' names.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("CSREC", "CSREC")
            .Indexes.Append("PRONBR", "PRONBR")
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
            .Indexes.Append("OURNB2", "OURNB2")
            .Indexes.Append("PINBR", "PINBR")
        End With

        ' With errors being skipped, a failed append leaves its number in Err instead of raising
        ' it. Only the exact number tested next selects the upgrade branch; success and any other
        ' error both fall to the Else branch.
        Cat.Tables.Append(tbl)

        ' This branch treats TABLE1 as already present in the file, reads its columns through the
        ' catalog, and changes it in place.
        If Err.Number = -2147217857 Then  '' ONLY FOR APPEND
            ' The in-memory definition was not appended, so it is discarded; everything below
            ' works on the table as stored in the file.
            tbl = Nothing
            ' The flags are cleared before the scan. Each is set to "HAVE", or to "CHANGE" for
            ' CC1, only when the scan finds its column.
            AA1 = ""
            BB1 = ""
            CC1 = ""
            DD1 = ""
            EE1 = ""
            FF1 = ""
            GG1 = ""
            HH1 = ""
            II1 = ""
            ' A single pass over the stored columns sets one flag per marker column. A marker can
            ' stand for a group: a table that has AIROCEAN but no SCHDEL is left without SCHDEL,
            ' and one that has BQ01 gets none of the other BQ, PK or DT columns.
            For I As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "BQ01" Then
                    AA1 = "HAVE"
                End If
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "BOMHAVE" Then
                    BB1 = "HAVE"
                End If
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "PSTA" Then
                    ' Only a width of exactly 1 marks PSTA for widening. After one run the width
                    ' is 2, so later runs leave it alone. If PSTA is absent, CC1 stays empty and
                    ' PSTA is neither added nor widened.
                    If Cat.Tables.Item("TABLE1").Columns.Item("PSTA").DefinedSize = 1 Then
                        CC1 = "CHANGE"
                    End If
                End If
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "PRODES2" Then
                    DD1 = "HAVE"
                End If
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "AIROCEAN" Then
                    EE1 = "HAVE"
                End If
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "DELDTE" Then
                    FF1 = "HAVE"
                End If
            Next
            ' With BQ01 missing, all thirty columns are appended at the end of the column order.
            ' The Allow Zero Length property is set to True (-1) on each one right after it is
            ' appended, because the column must exist before its properties can be reached.
            If AA1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("BQ01", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK01", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT01", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT01").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ02", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK02", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT02", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT02").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ03", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK03", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT03", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT03").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ04", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK04", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT04", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT04").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ05", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK05", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT05", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT05").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ06", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK06", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT06", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT06").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ07", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK07", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT07", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT07").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ08", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK08", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT08", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT08").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ09", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK09", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT09", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT09").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BQ10", ADOX.DataTypeEnum.adDouble, 7)
                Cat.Tables.Item("TABLE1").Columns.Item("BQ10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("PK10", ADOX.DataTypeEnum.adVarWChar, 16)
                Cat.Tables.Item("TABLE1").Columns.Item("PK10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("DT10", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DT10").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' AA1 is cleared here so it can serve again as the PRDALL flag further down.
            AA1 = ""
            If BB1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("BOMHAVE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("MRPSTAT").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            BB1 = ""

            ' The column is dropped and added again at width 2. Its values are kept in PSTAOLD
            ' meanwhile and copied back. The new PSTA moves to the end of the column order.
            If CC1 = "CHANGE" Then
                ' PSTAOLD is created at width 1, the same width as the old PSTA, so every stored
                ' value fits.
                Cat.Tables.Item("TABLE1").Columns.Append("PSTAOLD", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("PSTAOLD").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Dim RsPsta As New ADODB.Recordset
                ' adCmdTableDirect opens the whole table. The keyset cursor with optimistic
                ' locking lets each row be changed and written back in place as the loop walks it.
                RsPsta.Open("TABLE1", CatConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' On an empty table, EOF is true at once and no row is touched; the drop and
                ' re-add still run.
                While Not RsPsta.EOF
                    ' Each row's Update must come before MoveNext, so the copied value is saved
                    ' before the cursor leaves the row.
                    RsPsta.Fields("PSTAOLD").Value = RsPsta.Fields("PSTA").Value
                    RsPsta.Update()
                    RsPsta.MoveNext()
                End While
                RsPsta.Close()
                ' PSTA may be deleted only after the copy pass has finished, otherwise its values
                ' would be gone before they were saved.
                Cat.Tables.Item("TABLE1").Columns.Delete("PSTA")
                Cat.Tables.Item("TABLE1").Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 2)
                Cat.Tables.Item("TABLE1").Columns.Item("PSTA").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                ' The same Recordset object is reopened after Close so that it sees the re-added
                ' PSTA column.
                RsPsta.Open("TABLE1", CatConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                While Not RsPsta.EOF
                    ' A value of width 1 always fits the new width of 2, so the copy back keeps
                    ' every value unchanged.
                    RsPsta.Fields("PSTA").Value = RsPsta.Fields("PSTAOLD").Value
                    RsPsta.Update()
                    RsPsta.MoveNext()
                End While
                RsPsta.Close()
                ' Removing PSTAOLD leaves the table with only the new PSTA, now at the end of the
                ' column order.
                Cat.Tables.Item("TABLE1").Columns.Delete("PSTAOLD")
            End If
            CC1 = ""

            ' PRODES2 is appended at the end when it is missing, not beside PRODES as in a new
            ' table.
            If DD1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("PRODES2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("PRODES2").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            DD1 = ""

            ' AIROCEAN's presence is taken to mean SCHDEL is present too, so the two are added
            ' only together.
            If EE1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("AIROCEAN", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("AIROCEAN").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("SCHDEL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            EE1 = ""

            AA1 = ""
            ' PRDALL is looked for in a separate pass after the earlier additions. Columns.Count
            ' is read on each pass, so the count covers any column added above.
            For I As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(I).Name = "PRDALL" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("PRDALL", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("PRDALL").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            AA1 = ""

            ' DELDTE is checked on its own flag and added alone.
            If FF1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
                Cat.Tables.Item("TABLE1").Columns.Item("DELDTE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' FF1 is cleared so it can be reused as the flag for the PINBR index.
            FF1 = ""

            ' The count is read once before the loop. This loop looks only for an index named
            ' PINBR; the other seven are not checked here.
            Dim SS1 As Integer = Cat.Tables.Item("TABLE1").Indexes.Count    ''ONLY FOR APPEND
            For ZI As Integer = 0 To SS1 - 1
                If Cat.Tables.Item("TABLE1").Indexes.Item(ZI).Name = "PINBR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' Only PINBR is added back when missing. The other indexes are restored only through
            ' the MTN rebuild below.
            If FF1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Indexes.Append("PINBR", "PINBR")
            End If

            ' When MTN is "Y", all eight indexes are dropped and recreated with the same names and
            ' columns. A Delete of an index that is absent fails and is skipped, and the Append
            ' that follows still runs. Any other MTN value leaves the indexes as found.
            If MTN = "Y" Then
                Cat.Tables.Item("TABLE1").Indexes.Delete("ITMREC")
                Cat.Tables.Item("TABLE1").Indexes.Delete("CSREC")
                Cat.Tables.Item("TABLE1").Indexes.Delete("PRONBR")
                Cat.Tables.Item("TABLE1").Indexes.Delete("NBR")
                Cat.Tables.Item("TABLE1").Indexes.Delete("OURNBR")
                Cat.Tables.Item("TABLE1").Indexes.Delete("FCTYNBR")
                Cat.Tables.Item("TABLE1").Indexes.Delete("OURNB2")
                Cat.Tables.Item("TABLE1").Indexes.Delete("PINBR")
                Cat.Tables.Item("TABLE1").Indexes.Append("ITMREC", "ITMREC")
                Cat.Tables.Item("TABLE1").Indexes.Append("CSREC", "CSREC")
                Cat.Tables.Item("TABLE1").Indexes.Append("PRONBR", "PRONBR")
                Cat.Tables.Item("TABLE1").Indexes.Append("NBR", "NBR")
                Cat.Tables.Item("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                Cat.Tables.Item("TABLE1").Indexes.Append("FCTYNBR", "FCTYNBR")
                Cat.Tables.Item("TABLE1").Indexes.Append("OURNB2", "OURNB2")
                Cat.Tables.Item("TABLE1").Indexes.Append("PINBR", "PINBR")
            End If
            ' Closing CatConn releases the file. Setting the shared CatConn and Cat to Nothing
            ' means the next call starts with new objects.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This path is reached after a successful create and after any error number other than
            ' the one tested above. It drops the table object and closes the connection without
            ' any further schema change.
            tbl = Nothing           ''NEW TABLE1 JUST CREATE
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub


End Module
