' Ensures a password-protected Jet database file and its working table exist, creating whatever is
' missing and updating an older table layout in place. The method first makes the ACCOUNT folder,
' creates the .MDB if it is absent, then opens it through an ADOX catalog on a separate ADODB
' connection. It builds a full table definition in memory, with every column nullable and a set of
' non-unique indexes, and commits it with one Tables.Append call. The error code from that call
' picks the path: an existing table gets obsolete columns dropped and TAXPCNT added, while any
' other error is raised again after cleanup. DbsName, TblName, Cat, CatConn, tbl, the index
' variables and AA1 are not declared in the method, so they carry state outside it and are reset
' or released before it returns.
Imports System.IO
Imports ADOX
Imports JRO
Imports ADODB

Module ARMOD

    ''' <summary>
    ''' Has no return value and works only through side effects on disk. On a first run it goes
    ''' through folder creation, file creation, table creation, and then the Else branch with error
    ''' number 0, so nothing is raised. On later runs the append fails with the "already exists"
    ''' code and the migration branch runs instead. Any other append error reaches the caller after
    ''' the connection is closed.
    ''' </summary>
    Public Sub AdoOdrAcntARCodeBAL()
        '-----
        If Trim(Dir(OTemAcntDirARA & "ACCOUNT", vbDirectory)) = "" Then
            MkDir(OTemAcntDirARA & "ACCOUNT")
        End If
        '-----
        DbsName = OTemAcntDirARA & "AARCodeBAL.MDB"
        '-----
        TblName = "TABLE1"

        ' The file is created only when missing, so an existing database and its data are kept and
        ' only its table layout is checked further down.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            ' The same PSWD is used again when the file is reopened, so both strings must match or
            ' the later Open fails.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
               DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New ADOX.Catalog()
            Cat.Create(strConn)
            ' Create leaves its own connection open, and ActiveConnection is typed as Object,
            ' hence the CType. Closing it releases the file before the second connection opens it.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            'Tell GC that it can remove this object now
            Cat = Nothing

        End If

        ' A fresh catalog is bound to a connection this method owns, so both can be closed and
        ' released in either branch below.
        Cat = New ADOX.Catalog()

        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & _
                  DbsName & _
                  ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn

        ' From here on, any failing statement is skipped and execution carries on with the next
        ' one. A bad column, index or Delete call raises nothing, and Err is inspected only after
        ' the table append.
        On Error Resume Next

        ' The table is assembled detached and written in one step at the Cat.Tables.Append call.
        ' Setting ParentCatalog first ties it to the Jet provider while it is still being defined.
        tbl = New ADOX.Table
        Dim AAA As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            ' For adVarWChar the third argument is the maximum character count, so CODE holds up
            ' to 14 characters and the RMK fields up to 75. For the adDouble and adDate columns
            ' Jet stores a fixed-size value whatever number is passed.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)         'CKCODE
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)         'CKTORP
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)         'CKPINO
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)         'CKODRNO
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)         'CK01
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)         'CKODRDT
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)         'CKDELDT

            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)          'SENDDATE
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)         'CKAMT
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'NTFR ON TARGET
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'TRFR SHORT
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'NTFR ON TARGET
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'TRFR SHORT
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'RTN TO TP FACTORY
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)          'CKAMT           'TRNFR HT POLE TORP
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'PENALTY DISC FROM HT TO PL
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'PAID
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)         'CKAMT           'NO PAID


            'CKNBA/CKAMA/CKBNA/CKACNA/
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)     'BORDER TO PP1/PS1 OR PP1/PS1+PP2/PS2 OR HT+PP1/PS1 AND Back (SPARE)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            '-----------------------------------------
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)    'BO PP1/PS1
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            '-----------------------------------------------
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)      'BO PP2/PS2
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            '-----------------------------------------------------
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)    'HT AMT PAID(PP1/PS1)  
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)    'HT AMT PAID(PP2/PS2)  
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)    'HT AMT NOT PAY
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)

            .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)        'OUT-NO IN-NO
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)      'OUT-NO IN-NO
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)      'OUT-NO IN-NO
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)      'OUT-NO IN-NO
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)          'OUT/IN

            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)         'TRANS ODR TO PL-01 OR PL-02   '***
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)         'SPARE
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)          'SPARE
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)

            .Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)

            .Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)

            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)     'CHECK OFFSET
            .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)

            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)  'TRANS DATE P=H
            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)

            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)  'FOR /AFT APR06
            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)  'FOR /AFT MAY06
            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)

            ' This must come after the last column Append, because it overwrites the attributes of
            ' the columns present at that moment. Any column appended later would keep the default
            ' and not be nullable.
            For AAA = 0 To _
            tbl.Columns.Count - 1
                tbl.Columns.Item(AAA).Attributes = _
                    ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' No Unique or PrimaryKey flag is set on any index here, so duplicate values stay
            ' allowed in every indexed column. The index names must be distinct within the table.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)

            indx4 = New ADOX.Index
            With indx4
                .Name = "ARDATEW"
                ' Composite index: rows are ordered by ARDATE first and by WATERNO within equal
                ' dates. Lookups benefit only when the leading column is part of the search.
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)


            indx6 = New ADOX.Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx8)

            indx9 = New ADOX.Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx9)

            indx10 = New ADOX.Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx10)

            indx11 = New ADOX.Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx11)

            ' indx4 is reused for a second index only after its first index has already been
            ' appended to tbl, so both indexes are kept.
            indx4 = New ADOX.Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)


            indx12 = New ADOX.Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)

            indx13 = New ADOX.Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx13)

            indx14 = New ADOX.Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)

            indx15 = New ADOX.Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx15)

        End With

        Err.Clear()
        ' The table, its columns and all indexes are committed together here. If this call fails,
        ' none of the definition above reaches the database.
        Cat.Tables.Append(tbl)
        ' This is the error number the code treats as "table already exists". Any other result,
        ' including success or another error, goes to the Else branch with no migration; another
        ' error is raised again there. The branch uses the literal "TABLE1", so renaming TblName
        ' means changing it here too.
        If Err.Number = -2147217857 Then 'table existed
            '删除原有栏位
            tbl = Nothing
            '删除原有栏位
            AA1 = ""
            ' Columns are matched by exact name. The loop does not stop early, so AA1 stays "HAVE"
            ' once any column is named PK01.
            For AAA = 0 To _
               Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(AAA).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next
            ' PK01 alone stands for the whole old layout: when it is present, PK01–PK20 and
            ' ST01–ST10 are all dropped. Because errors are still being skipped, a Delete for a
            ' column that is already gone raises nothing.
            If AA1 = "HAVE" Then
                Cat.Tables("TABLE1").Columns.Delete("PK01")
                Cat.Tables("TABLE1").Columns.Delete("PK02")
                Cat.Tables("TABLE1").Columns.Delete("PK03")
                Cat.Tables("TABLE1").Columns.Delete("PK04")
                Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06")
                Cat.Tables("TABLE1").Columns.Delete("PK07")
                Cat.Tables("TABLE1").Columns.Delete("PK08")
                Cat.Tables("TABLE1").Columns.Delete("PK09")
                Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11")
                Cat.Tables("TABLE1").Columns.Delete("PK12")
                Cat.Tables("TABLE1").Columns.Delete("PK13")
                Cat.Tables("TABLE1").Columns.Delete("PK14")
                Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16")
                Cat.Tables("TABLE1").Columns.Delete("PK17")
                Cat.Tables("TABLE1").Columns.Delete("PK18")
                Cat.Tables("TABLE1").Columns.Delete("PK19")
                Cat.Tables("TABLE1").Columns.Delete("PK20")
                Cat.Tables("TABLE1").Columns.Delete("ST01")
                Cat.Tables("TABLE1").Columns.Delete("ST02")
                Cat.Tables("TABLE1").Columns.Delete("ST03")
                Cat.Tables("TABLE1").Columns.Delete("ST04")
                Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06")
                Cat.Tables("TABLE1").Columns.Delete("ST07")
                Cat.Tables("TABLE1").Columns.Delete("ST08")
                Cat.Tables("TABLE1").Columns.Delete("ST09")
                Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If
            '-----
            AA1 = ""
            ' Only TAXPCNT is back-filled into an existing table. Columns added to the definition
            ' above reach only newly created tables unless a check like this one is written for
            ' them.
            For AAA = 0 To _
               Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(AAA).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            '-----
            If AA1 <> "HAVE" Then
                ' The new column mirrors the TAXPCNT definition used for new tables: Double,
                ' nullable, size 7.
                Dim TaxCol As New ADOX.Column
                TaxCol.Name = "TAXPCNT"
                TaxCol.Type = ADOX.DataTypeEnum.adDouble
                TaxCol.DefinedSize = 7
                TaxCol.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(TaxCol)
                ' Set after the column is appended, because the Jet provider property is reached
                ' through the table's live column. -1 is the True value here.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            AA1 = ""

            ' Closing the connection releases the database file, and clearing Cat and CatConn
            ' leaves no open handle behind for the next call.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' The number and description are saved before cleanup, so an error raised by Close
            ' cannot overwrite them.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Zero means the append succeeded and the table was created fresh, so the method
            ' returns normally.
            If AppendErrNo <> 0 Then
                ' Turns off the skip-errors mode first; otherwise the raise would be swallowed
                ' instead of reaching the caller.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub

End Module
