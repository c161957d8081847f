' Makes sure the Jet database file LODSTATU.MDB in LoperDir holds a LODSTATU table with a fixed
' column layout and fifteen named indexes. If Dir finds no file, the sub creates a
' password-protected one. It then opens the file through an ADODB connection bound to an ADOX
' catalog, builds the whole table definition in memory and tries to append it. Errors are resumed
' rather than thrown, so the outcome is read from Err.Number afterwards. On the one checked error
' code it upgrades the existing table in place: it adds PROTYPE if that column is absent and, when
' MTN is "Y", drops and recreates every index. Each branch of the final test closes and releases
' the connection and the catalog, which are held in variables declared outside this sub.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX
Partial Module MfaTableStru

    ''' <summary>
    ''' Takes no arguments and returns nothing. It works only through variables declared elsewhere
    ''' (DbsName, TblName, strConn, Cat, CatConn, tbl, the indx fields, CC1, AA, MTN, PSWD,
    ''' LoperDir). Callers therefore see its effects on the file and on those variables.
    ''' </summary>
    Public Sub AdoLoOdstatu()
        DbsName = LoperDir & "LODSTATU.MDB"
        TblName = "LODSTATU"
        ' Dir returns an empty string when no file matches DbsName, so this branch runs only when
        ' the database file is missing. An existing file is never recreated or overwritten here.
        If Trim(Dir(DbsName)) = "" Then
            ' Catalog.Create builds a new, empty database at the Data Source path. The Database
            ' Password part sets that password on the file, so later opens have to supply PSWD as
            ' well.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. Closing it and
            ' dropping the catalog releases the file before it is reopened through CatConn.
            Cat.ActiveConnection.Close()
            Cat = Nothing
        End If
        ' strConn ends up holding a string without the password. Nothing later in this sub reads
        ' it, because CatConn is opened with its own string that includes PSWD.
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New Catalog
        CatConn = New ADODB.Connection
        ' Opening fails without the password when the file was created by the branch above. This
        ' open comes before On Error Resume Next, so a failure here still raises normally.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the already-open connection means every table and index change
        ' below goes through CatConn. CatConn is closed at the end of each branch.
        Cat.ActiveConnection = CatConn
        ' From here on, every failing statement is skipped and execution continues. A failed
        ' column, index or table append therefore does not stop the sub, and the later branch
        ' relies on Err.Number to decide what to do.
        On Error Resume Next
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before appending columns gives the new table access to the
            ' provider's properties while it is still unsaved.
            .ParentCatalog = Cat
            .Name = TblName
            ' The third argument is the defined size. For the adVarWChar columns it is the maximum
            ' character count, for example 14 for PINUMBER. Any width change has to be made here,
            ' because the upgrade branch below alters only PROTYPE and the indexes.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTM", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CSTMSNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("COUNTRY", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("NODRDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNB2", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("ORCN", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("STK", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("STKCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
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
            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CMB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            ' BQ, PK and DT repeat as ten numbered triples, 01 through 10, each a double, a
            ' 16-character text field and a date. Adding an eleventh set means adding all three
            ' columns together in the same pattern.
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
            .Columns.Append("PFTAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("DELRAT", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("LUPDTE", ADOX.DataTypeEnum.adDate, 10)
            ' PROTYPE is the last column in the new-table layout and the only column the upgrade
            ' branch adds to an existing table. Its type and size here must match the later
            ' Columns.Append call.
            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
            ' The loop runs over every column appended so far and replaces each one's attributes
            ' with adColNullable. Rows can then be inserted with any field left empty. The loop
            ' must come after the last Columns.Append, or later columns miss this setting.
            For FI As Integer = 0 To tbl.Columns.Count - 1
                .Columns(FI).Attributes = ColumnAttributesEnum.adColNullable
            Next
            ' None of the indexes sets Unique or PrimaryKey, so ADOX creates them as non-unique.
            ' Duplicate PINUMBER/ORCN pairs or repeated ITMREC values are therefore accepted.
            indx0 = New ADOX.Index
            With indx0
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
                .Columns.Append("ORCN")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "NBRCSTM"
                .Columns.Append("NBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                ' SortOrder can only be set on a column already appended to the index, which is
                ' why it follows the Append of NODRDTE. Within one NBR and CSTM pair, rows are
                ' ordered newest date first. For example, an order dated in March comes before one
                ' dated in January for the same pair.
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBRCSTM"
                .Columns.Append("OURNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index
            With indx3
                .Name = "PINBRCSTM"
                .Columns.Append("PINBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index
            With indx4
                .Name = "OURNB2CSTM"
                .Columns.Append("OURNB2")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index
            With indx5
                .Name = "FCTYNBRCSTM"
                .Columns.Append("FCTYNBR")
                .Columns.Append("CSTM")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New ADOX.Index
            With indx6
                ' The second group of indexes repeats the five key columns of the CSTM group, with
                ' COUNTRY as the second key instead of CSTM. The third group, starting at NBRDATE,
                ' drops the middle key entirely.
                .Name = "NBRCNTY"
                .Columns.Append("NBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx6)
            indx7 = New ADOX.Index
            With indx7
                .Name = "OURNBRCNTY"
                .Columns.Append("OURNBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx7)
            indx8 = New ADOX.Index
            With indx8
                .Name = "PINBRCNTY"
                .Columns.Append("PINBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx8)
            indx9 = New ADOX.Index
            With indx9
                .Name = "OURNB2CNTY"
                .Columns.Append("OURNB2")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx9)
            indx10 = New ADOX.Index
            With indx10
                .Name = "FCTYNBRCNTY"
                .Columns.Append("FCTYNBR")
                .Columns.Append("COUNTRY")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx10)
            indx11 = New ADOX.Index
            With indx11
                .Name = "NBRDATE"
                .Columns.Append("NBR")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx11)
            indx12 = New ADOX.Index
            With indx12
                .Name = "OURNBRDATE"
                .Columns.Append("OURNBR")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx12)
            indx13 = New ADOX.Index
            With indx13
                .Name = "OURNB2DATE"
                .Columns.Append("OURNB2")
                .Columns.Append("NODRDTE")
                .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(indx13)
            indx14 = New ADOX.Index
            ' ITMREC is indexed on its own, ascending, and is the last of the fifteen indexes. The
            ' deletion and rebuild lists in the upgrade branch must name exactly the same set.
            With indx14
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx14)
        End With
        ' If this append succeeds, the table, all columns and all indexes are written in one step.
        ' If it fails, nothing of tbl is written and the error number is left in Err for the next
        ' test.
        Call Cat.Tables.Append(tbl)

        ' Only this one error number leads to the upgrade path. Any other failure, or success,
        ' falls to the final Else, which just releases the objects. Err is not cleared in this
        ' sub, so the number tested is the most recent error raised since On Error Resume Next.
        If Err.Number = -2147217857 Then
            ' The unsaved table definition is dropped. From here on, the code works on the table
            ' already stored in the catalog under the literal name "LODSTATU", not TblName.
            ' Renaming the table would need every literal below changed as well.
            tbl = Nothing
            ' CC1 serves as a found flag. It is cleared first so that a leftover "HAVE" from other
            ' code cannot hide a missing column.
            CC1 = ""
            ' Each stored column name is compared with "PROTYPE". The match is exact, so a
            ' differently cased column name would not set the flag, and the column would be
            ' appended again.
            For I As Integer = 0 To Cat.Tables("LODSTATU").Columns.Count - 1
                If Cat.Tables("LODSTATU").Columns(I).Name = "PROTYPE" Then CC1 = "HAVE"
            Next
            If CC1 <> "HAVE" Then
                ' Appending to a table already in the catalog adds the column to the stored table
                ' immediately, with the same 2-character size used in the new-table layout.
                Cat.Tables("LODSTATU").Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
                ' Setting Jet OLEDB:Allow Zero Length to -1 (True) lets the added column hold
                ' empty strings as well as nulls. This applies only to a PROTYPE column added on
                ' this path.
                Cat.Tables("LODSTATU").Columns("PROTYPE").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            ' The flag is cleared again so that CC1 does not keep "HAVE" after this sub returns.
            CC1 = ""
            ' When MTN equals "Y", every index is dropped and rebuilt from the same definitions as
            ' the new-table path. The two lists of index definitions must be kept identical. Any
            ' other value of MTN leaves the existing indexes untouched.
            If MTN = "Y" Then
                tbl = Nothing
                AA = Cat.Tables("LODSTATU").Indexes.Count
                ' Each Delete targets an index by name. Under Resume Next, a name missing from the
                ' stored table simply fails and is skipped, so a partly indexed table is still
                ' brought to the full set by the appends below.
                Cat.Tables("LODSTATU").Indexes.Delete("PINUMBER")
                Cat.Tables("LODSTATU").Indexes.Delete("NBRCSTM")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNBRCSTM")
                Cat.Tables("LODSTATU").Indexes.Delete("PINBRCSTM")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNB2CSTM")
                Cat.Tables("LODSTATU").Indexes.Delete("FCTYNBRCSTM")
                Cat.Tables("LODSTATU").Indexes.Delete("NBRCNTY")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNBRCNTY")
                Cat.Tables("LODSTATU").Indexes.Delete("PINBRCNTY")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNB2CNTY")
                Cat.Tables("LODSTATU").Indexes.Delete("FCTYNBRCNTY")
                Cat.Tables("LODSTATU").Indexes.Delete("NBRDATE")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNBRDATE")
                Cat.Tables("LODSTATU").Indexes.Delete("OURNB2DATE")
                Cat.Tables("LODSTATU").Indexes.Delete("ITMREC")
                AA = Cat.Tables("LODSTATU").Indexes.Count
                ' Appending an index to a stored table builds it over the rows already present. On
                ' a large table this step can take noticeable time. A column named here that does
                ' not exist makes that single append fail silently.
                indx0 = New ADOX.Index
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER")
                    .Columns.Append("ORCN")
                End With
                ' The indexes are appended one by one, in the same order as on the new-table path.
                ' A failure on one index does not stop the later ones from being created.
                Cat.Tables("LODSTATU").Indexes.Append(indx0)
                indx1 = New ADOX.Index
                With indx1
                    .Name = "NBRCSTM"
                    .Columns.Append("NBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx1)
                indx2 = New ADOX.Index
                With indx2
                    .Name = "OURNBRCSTM"
                    .Columns.Append("OURNBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx2)
                indx3 = New ADOX.Index
                With indx3
                    .Name = "PINBRCSTM"
                    .Columns.Append("PINBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx3)
                indx4 = New ADOX.Index
                With indx4
                    .Name = "OURNB2CSTM"
                    .Columns.Append("OURNB2")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx4)
                indx5 = New ADOX.Index
                With indx5
                    .Name = "FCTYNBRCSTM"
                    .Columns.Append("FCTYNBR")
                    .Columns.Append("CSTM")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx5)
                indx6 = New ADOX.Index
                With indx6
                    .Name = "NBRCNTY"
                    .Columns.Append("NBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx6)
                indx7 = New ADOX.Index
                With indx7
                    .Name = "OURNBRCNTY"
                    .Columns.Append("OURNBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx7)
                indx8 = New ADOX.Index
                With indx8
                    .Name = "PINBRCNTY"
                    .Columns.Append("PINBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx8)
                indx9 = New ADOX.Index
                With indx9
                    .Name = "OURNB2CNTY"
                    .Columns.Append("OURNB2")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx9)
                indx10 = New ADOX.Index
                With indx10
                    .Name = "FCTYNBRCNTY"
                    .Columns.Append("FCTYNBR")
                    .Columns.Append("COUNTRY")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx10)
                indx11 = New ADOX.Index
                With indx11
                    .Name = "NBRDATE"
                    .Columns.Append("NBR")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx11)
                indx12 = New ADOX.Index
                With indx12
                    .Name = "OURNBRDATE"
                    .Columns.Append("OURNBR")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx12)
                indx13 = New ADOX.Index
                With indx13
                    .Name = "OURNB2DATE"
                    .Columns.Append("OURNB2")
                    .Columns.Append("NODRDTE")
                    .Columns("NODRDTE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("LODSTATU").Indexes.Append(indx13)
                indx14 = New ADOX.Index
                With indx14
                    .Name = "ITMREC"
                    .Columns.Append("ITMREC")
                End With
                ' After this append, the table should again hold all fifteen indexes.
                Cat.Tables("LODSTATU").Indexes.Append(indx14)
                AA = Cat.Tables("LODSTATU").Indexes.Count
                tbl = Nothing
                ' The connection is closed and released here so that the database file is not left
                ' open by this sub once the rebuild is done.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Else
                ' When MTN is not "Y", only the PROTYPE check above has run. The indexes keep
                ' whatever definitions are already stored in the file.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            End If
        Else
            ' This branch covers a successful table creation as well as any error other than the
            ' checked number. In every case the objects are released without any changes to an
            ' existing table.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub

End Module
