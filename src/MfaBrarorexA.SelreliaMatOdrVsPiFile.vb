' Creates a password-protected Jet database file and builds one table in it whose columns are a
' fixed header block followed by forty repeated groups of PI, number and quantity columns.
' ChOrTwMdb chooses the target folder: "CH" or "TW" deletes any old file there so a fresh one is
' built, while any other value writes to the temporary folder and keeps an existing file. The
' database is created with ADOX only when the file is missing, then opened through an ADODB
' connection that the catalog uses to append the new table. The procedure returns nothing; it
' leaves its results in shared fields of ProSinMdl01 and ExpTableStru (connection string, catalog,
' connection, table object, file and table names) for other code to use. Errors after the
' connection is opened are suppressed, so callers cannot rely on an exception to learn that the
' table was not built.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports ADOX
Imports System
Imports System.IO

Partial Module MfaBrarorexA

    ''' <summary>
    ''' Callers must set ChOrTwMdb, the folder fields, MfaBom.PIPARTS and ProSinMdl01.PSWD first,
    ''' because the file path and password are built from them.
    ''' </summary>
    Public Sub SelreliaMatOdrVsPiFile()

        ' Only the "CH" and "TW" branches delete an existing file. With any other value an older
        ' file in MrpTempDir is reused, and TABLE1 may already exist in it.
        If ChOrTwMdb = "CH" Then
            ExpTableStru.DbsName = ProSinMdl01.LfaChOdrDir & MfaBom.PIPARTS & ".MDB"
            ' Dir returns an empty string when no file matches, so Kill runs only when the file is
            ' present. Deleting it makes the existence test below true, so a new database is
            ' created.
            If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then : Kill(ExpTableStru.DbsName) : End If
        Else
            If ChOrTwMdb = "TW" Then
                ExpTableStru.DbsName = ProSinMdl01.LfaTwOdrDir & MfaBom.PIPARTS & ".MDB"
                If Trim(Dir(ExpTableStru.DbsName, vbNormal)) <> "" Then : Kill(ExpTableStru.DbsName) : End If
            Else
                ' No Kill here, so the create step below is skipped whenever this file already
                ' exists.
                ExpTableStru.DbsName = ProSinMdl01.MrpTempDir & MfaBom.PIPARTS & ".MDB"
            End If
        End If

        ' The table name is fixed, so every run targets the same table in whichever file was
        ' chosen.
        ExpTableStru.TblName = "TABLE1"

        ' Catalog.Create builds a new, empty Jet database at the path in the connection string,
        ' with PSWD as its database password. The reference is dropped once the file exists.
        If Trim(Dir(ExpTableStru.DbsName, vbNormal)) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";" & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ProSinMdl01.Cat.Create(ProSinMdl01.strConn)
            ProSinMdl01.Cat = Nothing
        End If

        ' This value stays in ProSinMdl01.strConn after the method returns and has no password
        ' part. The connection opened below uses its own string that does include the password.
        ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"

        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection

        ' This open runs before On Error Resume Next, so a missing file or a wrong password raises
        ' an error to the caller instead of being ignored.
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")

        ' Binding the catalog to this connection makes the Tables.Append below write into the
        ' chosen file.
        ProSinMdl01.Cat.ActiveConnection = ProSinMdl01.CatConn

        ' From here to the end, every failing statement is skipped and execution goes on, so a bad
        ' column or a failed table append leaves only a value in Err.
        On Error Resume Next
        ' The table is a detached object that collects columns and indexes in memory. Nothing
        ' reaches the file until it is appended to the catalog.
        ProSinMdl01.tbl = New ADOX.Table

        With ProSinMdl01.tbl
            ' Ties the new table to the open catalog before its columns and their attributes are
            ' defined.
            .ParentCatalog = ProSinMdl01.Cat
            .Name = ExpTableStru.TblName
            'Append columns
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)  '成品料號
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)  '存表格時用不到
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)  '本廠料號
            .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)  'ADD 20131117
            .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)  'ADD 20131117
            .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)  'ADD 20131117
            .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)  'ADD 20131117
            .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)  'ADD 20131117
            ' The header block has 14 columns in all: ITMREC, MATNBR, NBR, OURNBR, five MATNME
            ' columns, and SFCTY through TARRIVE.
            .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SCST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TARRIVE", ADOX.DataTypeEnum.adDouble, 10)
            ' From here the pattern PIxx (text 14), xx (text 22, named only by the two-digit
            ' number) and Qxx (double) repeats for xx = 01 to 40. That gives 120 columns, or 134
            ' with the header block.
            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 14)
            ' This column's name is only digits, so Jet SQL that refers to it needs brackets, for
            ' example [01]. Code that fills the groups must keep the PIxx, xx and Qxx suffixes
            ' matched.
            .Columns.Append("01", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q01", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI02", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("02", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q02", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI03", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("03", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q03", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI04", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("04", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q04", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI05", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("05", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q05", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI06", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("06", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q06", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI07", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("07", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q07", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI08", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("08", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q08", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI09", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("09", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q09", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI10", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("10", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q10", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI11", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("11", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q11", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI12", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("12", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q12", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI13", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("13", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q13", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI14", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("14", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q14", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI15", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("15", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q15", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI16", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("16", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q16", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI17", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("17", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q17", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI18", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("18", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q18", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI19", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("19", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q19", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI20", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("20", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q20", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI21", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("21", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q21", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI22", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("22", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q22", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI23", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("23", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q23", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI24", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("24", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q24", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI25", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("25", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q25", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI26", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("26", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q26", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI27", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("27", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q27", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI28", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("28", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q28", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI29", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("29", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q29", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI30", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("30", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q30", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI31", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("31", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q31", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI32", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("32", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q32", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI33", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("33", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q33", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI34", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("34", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q34", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI35", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("35", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q35", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI36", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("36", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q36", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI37", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("37", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q37", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI38", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("38", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q38", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI39", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("39", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("Q39", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("PI40", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("40", ADOX.DataTypeEnum.adVarWChar, 22)
            ' Group 40 is the last one, so any code that reads or writes these groups must stop at
            ' 40.
            .Columns.Append("Q40", ADOX.DataTypeEnum.adDouble, 6)

            ' Loops over indexes 0 to Count - 1, which is 0 to 133 for the columns above, and
            ' makes every column nullable. Rows can then be inserted with only some groups filled.
            For i As Integer = 0 To ProSinMdl01.tbl.Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each call makes an index with the given name over the column of the same name. No
            ' uniqueness is requested, so repeated ITMREC, MATNBR or SFCTY values are allowed.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("MATNBR", "MATNBR")
            .Indexes.Append("SFCTY", "SFCTY")

        End With

        ' This is the only step that writes the table definition into the file. If TABLE1 already
        ' exists, as it may on the temporary-folder path, the append fails silently and the
        ' existing table stays as it was.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' Only the catalog reference is released here. The open connection stays in
        ' ProSinMdl01.CatConn, and the built table object stays in ProSinMdl01.tbl.
        ProSinMdl01.Cat = Nothing

        ' Err.Number holds the error from whichever suppressed statement failed after On Error
        ' Resume Next, not only from the table append. Both branches are empty, so the procedure
        ' returns the same way whatever the value is.
        If Err.Number = -2147217857 Then

        Else

        End If

    End Sub

End Module
