' Builds or upgrades a password-protected Jet database file that holds one table, TABLE1, with a
' fixed set of order, payment, cheque and remark columns. The single procedure picks the file path
' from TODES and from PINO or PINO2, and creates the file if it is absent. It then defines a fresh
' table with seven indexes and tries to append it. If the append reports that the table already
' exists, the procedure edits that table in place instead: it drops an older block of columns and
' adds any later columns that are missing. All working objects and flags (Cat, CatConn, tbl, the
' index objects and AA1) are variables declared outside this procedure, and callers must set
' TODES, PINO, PINO2, PSWD and the directory prefixes before calling.
Partial Module MfaBrarorexA

    ''' <summary>
    ''' The procedure returns no value; its results are the file on disk and the table schema. Once
    ''' error handling switches to Resume Next, no runtime error from the rest of the procedure
    ''' reaches the caller.
    ''' </summary>
    Public Sub AdoOdrAcntexp()

        ' In TEM mode the database is always rebuilt from scratch, while the other two modes keep
        ' an existing file and its rows.
        If TODES = "TEM" Then
            ' The prefix is joined directly to the number, so it must already end in a path
            ' separator; for example, a prefix of C:\T\ and a PINO of 123 give C:\T\123.MDB.
            DbsName = OTemAcntDir & PINO & ".MDB"
            ' Dir returns an empty string when no file matches, so Kill runs only when the file
            ' exists; deleting it forces the creation branch below and means the later table
            ' append finds no existing table.
            If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
            ' Every mode uses the same table name, and the upgrade branch below hard-codes that
            ' name as "TABLE1".
            TblName = "TABLE1"

        Else
            ' ACNT mode uses PINO2 instead of PINO in the same directory, so it names a different
            ' file whenever the two values differ.
            If TODES = "ACNT" Then
                DbsName = OOdrAcntDir & PINO2 & ".MDB"
                TblName = "TABLE1"
            Else
                ' Any other TODES value, including an empty one, falls through to the PINO file in
                ' the order account directory.
                DbsName = OOdrAcntDir & PINO & ".MDB"
                TblName = "TABLE1"
            End If

        End If

        ' Catalog.Create both makes the empty MDB file and sets its password from PSWD; it is
        ' skipped for an existing file so that file's tables and rows survive.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' The catalog used for creation is released before a separate catalog is bound to an
            ' explicit connection for the schema work.
            Cat = Nothing
        End If
        '***********************************************
        'Create the Table field
        '***********************************************

        Cat = New ADOX.Catalog
        ' Open needs the same password that was given at creation, otherwise it fails; this call
        ' comes before On Error Resume Next, so such a failure is raised to the caller.
        CatConn = New ADODB.Connection

        'Open a connection to the database.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the catalog to the open connection means the table append and column edits below
        ' are written to the file through that connection.
        Cat.ActiveConnection = CatConn
        ' Create a new Table
        On Error Resume Next
        ' From here to the end of the procedure every runtime error is skipped, so a failure in
        ' any column or index step does not stop the later table append.
        tbl = New ADOX.Table

        ' Count is a Double used as the zero-based column position in every loop below; the loops
        ' spelled COUNT use the same variable, because Visual Basic ignores case.
        Dim Count As Double
        With tbl

            .ParentCatalog = Cat
            .Name = TblName

            ' Columns are appended in the numbered order shown on each line, 98 in all. The third
            ' argument is the defined size, which for adVarWChar columns is the maximum text
            ' length, such as 75 characters for each remark.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)   '1
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)    '2
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)    '3
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)   '4
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14) '5
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)   '6
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)  '7
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)   '8
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)   '9
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10) '10
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)  '11
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)  '12
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)    '13
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)    '14
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)  '15
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10) '16
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10) '17
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)  '18
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)  '19
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)  '20
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)  '21
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)   '22
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10) '23
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)    '24
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10) '25
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)    '26
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14) '27
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)  '28
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12) '29
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)    '30
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14) '31
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)  '32
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12) '33
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)    '34
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14) '35
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)  '36
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12) '37
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)    '38
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)    '39
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)    '40
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)   '41
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10) '42
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10) '43
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)   '44
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)    '45
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)   '46
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)    '47
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)    '48
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)   '49
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10) '50
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)   '51
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10) '52
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)  '53
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)    '54
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)  '55
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)    '56
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)   '57
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)  '58
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2) '59
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)  '60
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2) '61
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)  '62
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)   '63
            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)  '64
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)  '65
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)  '66
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)  '67
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)  '68
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)  '69
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)  '70
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)  '71
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)  '72
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)  '73
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)  '74
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)  '75
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)  '76
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)  '77
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)  '78
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)  '79
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)  '80
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)  '81
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)  '82
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)  '83
            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)  '84
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)  '85
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)  '86
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)  '87
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)  '88
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)  '89
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)  '90
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)  '91
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)  '92
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)  '93
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)   '94
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)   '95
            ' TAXPCNT, CDLR and CNTY are the same three columns that the upgrade branch adds to an
            ' older table, so their types and sizes here and there must stay in step.
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)  '96
            .Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)    '97
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)   '98

            ' The loop runs after all columns are appended so that every one of the 98 columns
            ' gets the attribute; the value 2 is adColNullable, which lets any field be left empty
            ' on insert.
            For Count = 0 To .Columns.Count - 1
                .Columns.Item(Count).Attributes = 2
            Next Count

            ' Index 
            indx0 = New ADOX.Index
            ' Each index here sets only a name and its columns, so Unique and PrimaryKey keep
            ' their defaults of False and duplicate values are accepted.
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER")
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO")
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE")
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "ODRDTE"
                .Columns.Append("ODRDTE")
            End With

            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE")
            End With

            tbl.Indexes.Append(indx5)

            indx6 = New ADOX.Index
            With indx6
                .Name = "CODEPINO"
                ' This composite index orders rows by CODE first and then by PINUMBER within each
                ' CODE; the single-column CODE index above covers CODE alone.
                .Columns.Append("CODE")
                .Columns.Append("PINUMBER")
            End With

            tbl.Indexes.Append(indx6)

        End With


        ' Add table to catalog
        Cat.Tables.Append(tbl)
        ''adVarWChar = Text Field , 
        ''adInteger = Number Long Interger
        ''adGUID = (N/A) Replication ID, 
        ''adCurrency = Number Bytes, 
        ''adDecimal = Number Byte, 
        ''adDouble = Number (Double) (not completed)
        ''adBoolean = Yes/No (display as check box) , 
        ''adDate = Data/Time ,
        ''adBinary = (N/A) ole object field

        ' If table exist
        If Err.Number = -2147217857 Then
            ' The new definition is discarded, and the existing table keeps its rows; only the
            ' column changes below are applied to it.
            tbl = Nothing
            ' AA1 is a shared flag string that becomes "HAVE" only when a column with the sought
            ' name is found.
            AA1 = ""
            ' Column existence is tested by comparing names while scanning every position, rather
            ' than by looking the name up directly.
            For COUNT = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(COUNT).Name = "PK01" Then AA1 = "HAVE"
            Next
            ' Only PK01 is checked, and its presence is taken to mean all thirty columns PK01 to
            ' PK20 and ST01 to ST10 exist; under Resume Next, any Delete whose column is absent is
            ' skipped and the rest still run.
            If AA1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Delete("PK01")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK02")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK03")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK04")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK05")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK06")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK07")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK08")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK09")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK10")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK11")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK12")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK13")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK14")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK15")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK16")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK17")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK18")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK19")
                Cat.Tables.Item("TABLE1").Columns.Delete("PK20")

                ' Deleting a column also removes its stored values from every row already in the
                ' table.
                Cat.Tables.Item("TABLE1").Columns.Delete("ST01")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST02")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST03")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST04")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST05")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST06")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST07")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST08")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST09")
                Cat.Tables.Item("TABLE1").Columns.Delete("ST10")
            End If

            ' The flag is reset here so that a "HAVE" left over from the PK01 scan cannot hide a
            ' missing TAXPCNT.
            AA1 = ""
            For Count = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(Count).Name = "TAXPCNT" Then AA1 = "HAVE"
            Next Count

            If AA1 <> "HAVE" Then
                ' The column is added with the same type and size as in the new-table definition,
                ' and existing rows receive no value in it.
                Cat.Tables.Item("TABLE1").Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
                ' -1 is the COM True value, so zero-length values are allowed in the added column.
                Cat.Tables.Item("TABLE1").Columns.Item("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""

            AA1 = ""

            For Count = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables.Item("TABLE1").Columns.Item(Count).Name = "CDLR" Then AA1 = "HAVE"
            Next Count
            ' Only CDLR is tested, yet CDLR and CNTY are added together, so a table is expected to
            ' have both or neither. For example, a table that has TAXPCNT but no CDLR receives a
            ' CDLR of length 3 and a CNTY of length 14.
            If AA1 <> "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables.Item("TABLE1").Columns.Item("CDLR").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables.Item("TABLE1").Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
                Cat.Tables.Item("TABLE1").Columns.Item("CNTY").Properties("Jet OLEDB:allow zero length").Value = -1

            End If

            AA1 = ""

            ' Close connection.
            CatConn.Close()
            ' The connection is closed only after all edits are made; releasing the shared objects
            ' leaves them empty, and the next call recreates them.
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Clean up
            tbl = Nothing
            ' This branch runs both when the append succeeded and when any error other than the
            ' existing-table one is pending; either way the connection is closed and the shared
            ' objects are released.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        End If


    End Sub

End Module
