' Makes sure a password-protected Jet database file exists for the current PI number and holds
' TABLE1 with the full export column layout. The file is created through ADOX when it is missing,
' and ExpTableStru.HaveMdb records whether it was already there. A complete table definition with
' six indexes is then appended. If that append fails with one specific error number, the stored
' TABLE1 is checked column by column and any missing later columns are added, with ClmAdd set to
' "Y" for some of them. All work goes through module-level objects (Cat, CatConn, tbl, indx0 to
' indx5) and flags (DD1, ClmAdd), and both branches close and release the connection and catalog
' before returning.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module MfaBrarorexA
    Public Sub AdoPiFileexp()

        ' The file name is OPIDIR joined directly to the PI number, with no separator added, so
        ' OPIDIR must already end with one; for example "C:\EXP\" and "A001" give
        ' "C:\EXP\A001.MDB".
        ExpTableStru.DbsName = OPIDIR & ExpTableStru.PINO & ".MDB"
        ExpTableStru.TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so this branch runs only when
        ' the database does not exist yet.
        If VB.Trim(Dir(ExpTableStru.DbsName)) = "" Then
            ' The connection string is kept in the module-level strConn and carries PSWD as the
            ' database password, so the new file is protected from the start and must be opened
            ' with the same password below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Catalog.Create leaves a connection open on the new file; closing it and dropping the
            ' catalog releases that handle before the file is opened again through CatConn.
            Cat.ActiveConnection.Close()
            Cat = Nothing
            ' HaveMdb records "N" for a file made just now and "Y" for one that was already
            ' present.
            ExpTableStru.HaveMdb = "N"
        Else
            ExpTableStru.HaveMdb = "Y"
        End If

        ' A fresh catalog is bound to an explicitly opened ADODB connection, so both CatConn and
        ' Cat have to be closed and released at the end of either branch.
        Cat = New ADOX.Catalog

        CatConn = New ADODB.Connection

        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on a runtime error does not stop the routine; execution continues with the
        ' next statement, and the only error the code inspects is Err.Number after the table
        ' append further down.
        On Error Resume Next
        Dim i As Double

        tbl = New ADOX.Table

        ' The table is only defined in memory here; columns and indexes collect on tbl, and
        ' nothing reaches the file until Cat.Tables.Append.
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName

            ' The second argument is the ADO data type (5 is adDouble, 202 is adVarWChar, 7 is
            ' adDate); for the text columns the third argument is the maximum length in
            ' characters, so OURNBR below holds up to 22 characters.
            .Columns.Append("ITMREC", 5, 5)
            .Columns.Append("CSREC", 5, 5)

            .Columns.Append("OURNBR", 202, 22)
            .Columns.Append("NBR", 202, 22)
            .Columns.Append("CODENBR", 202, 22)
            .Columns.Append("CBCNBR", 202, 22)
            .Columns.Append("PINBR", 202, 22)

            .Columns.Append("BRAND", 202, 15)
            .Columns.Append("MODELA", 202, 15)
            .Columns.Append("MODELB", 202, 15)
            .Columns.Append("YEA", 202, 15)
            .Columns.Append("CODEMDL", 202, 15)
            .Columns.Append("DES1", 202, 30)
            .Columns.Append("DES2", 202, 30)
            .Columns.Append("DES3", 202, 30)
            .Columns.Append("DES4", 202, 30)
            .Columns.Append("DES5", 202, 30)
            .Columns.Append("DES6", 202, 30)
            .Columns.Append("DES7", 202, 30)
            .Columns.Append("DES8", 202, 30)
            .Columns.Append("DES9", 202, 30)
            .Columns.Append("DES10", 202, 30)

            .Columns.Append("DESP1", 202, 30)
            .Columns.Append("DESP2", 202, 30)
            .Columns.Append("DESP3", 202, 30)
            .Columns.Append("DESP4", 202, 30)
            .Columns.Append("DESP5", 202, 30)
            .Columns.Append("DESP6", 202, 30)
            .Columns.Append("DESP7", 202, 30)
            .Columns.Append("DESP8", 202, 30)
            .Columns.Append("DESP9", 202, 30)
            .Columns.Append("DESP10", 202, 30)

            .Columns.Append("DESE1", 202, 30)
            .Columns.Append("DESE2", 202, 30)
            .Columns.Append("DESE3", 202, 30)
            .Columns.Append("DESE4", 202, 30)
            .Columns.Append("DESE5", 202, 30)
            .Columns.Append("DESE6", 202, 30)
            .Columns.Append("DESE7", 202, 30)
            .Columns.Append("DESE8", 202, 30)
            .Columns.Append("DESE9", 202, 30)
            .Columns.Append("DESE10", 202, 30)

            .Columns.Append("DESC1", 202, 30)
            .Columns.Append("DESC2", 202, 30)
            .Columns.Append("DESC3", 202, 30)
            .Columns.Append("DESC4", 202, 30)
            .Columns.Append("DESC5", 202, 30)
            .Columns.Append("DESC6", 202, 30)
            .Columns.Append("DESC7", 202, 30)
            .Columns.Append("DESC8", 202, 30)
            .Columns.Append("DESC9", 202, 30)
            .Columns.Append("DESC10", 202, 30)

            .Columns.Append("BRCN", 5, 4)
            .Columns.Append("BTL1", 202, 90)
            .Columns.Append("BTL2", 202, 90)
            .Columns.Append("ORCN", 5, 4)
            .Columns.Append("OTL1", 202, 90)
            .Columns.Append("OTL2", 202, 90)
            .Columns.Append("CCDE", 202, 17)
            .Columns.Append("FBND", 202, 10)
            .Columns.Append("HSCODE", 202, 12)

            .Columns.Append("SRCN", 5, 4)
            .Columns.Append("QTY", 5, 7)
            .Columns.Append("ODRQ", 5, 7)
            .Columns.Append("STK", 5, 7)
            .Columns.Append("PSTKQ", 5, 7)
            .Columns.Append("QNTY", 5, 5)
            .Columns.Append("PACK", 5, 6)
            .Columns.Append("NW", 5, 7)
            .Columns.Append("GW", 5, 7)
            .Columns.Append("UNIT", 202, 5)
            .Columns.Append("CUNIT", 202, 5)
            .Columns.Append("USD", 202, 3)
            .Columns.Append("OUP", 5, 10)
            .Columns.Append("QUP", 5, 10)
            .Columns.Append("UP", 5, 10)
            .Columns.Append("UPCBC", 5, 10)
            .Columns.Append("UPINV", 5, 10)
            .Columns.Append("UPOTR", 5, 10)
            .Columns.Append("UPUDR", 5, 10)

            .Columns.Append("CST", 5, 10)
            .Columns.Append("PICST", 5, 10)
            .Columns.Append("STKCST", 5, 10)
            .Columns.Append("FCTY", 202, 8)
            .Columns.Append("FCTYNBR", 202, 22)
            '2013.11.05 新增下一行
            .Columns.Append("DSCNT", 5, 7)

            .Columns.Append("MEA", 5, 8)
            .Columns.Append("MEMK", 202, 1)
            .Columns.Append("TSHQTY", 5, 7)
            .Columns.Append("PSHQTY", 5, 7)
            .Columns.Append("TARQTY", 5, 7)
            .Columns.Append("PARQTY", 5, 7)
            .Columns.Append("BATCH", 5, 2)
            .Columns.Append("PKNO", 202, 16)
            .Columns.Append("PINO", 202, 14)
            .Columns.Append("STKMK", 202, 1)
            .Columns.Append("TRMK", 202, 1)
            .Columns.Append("PKMK", 202, 1)
            .Columns.Append("INSTK", 202, 1)
            .Columns.Append("CMB", 202, 1)
            .Columns.Append("OTRA", 202, 1)
            .Columns.Append("OTRB", 202, 1)
            .Columns.Append("OTRC", 202, 1)
            ' Twenty repeating groups follow, BQ01/PK01/DT01 through BQ20/PK20/DT20, each made of
            ' a numeric column, a 16-character text column and a date column.
            .Columns.Append("BQ01", 5, 7)
            .Columns.Append("PK01", 202, 16)
            .Columns.Append("DT01", 7, 10)
            .Columns.Append("BQ02", 5, 7)
            .Columns.Append("PK02", 202, 16)
            .Columns.Append("DT02", 7, 10)
            .Columns.Append("BQ03", 5, 7)
            .Columns.Append("PK03", 202, 16)
            .Columns.Append("DT03", 7, 10)
            .Columns.Append("BQ04", 5, 7)
            .Columns.Append("PK04", 202, 16)
            .Columns.Append("DT04", 7, 10)
            .Columns.Append("BQ05", 5, 7)
            .Columns.Append("PK05", 202, 16)
            .Columns.Append("DT05", 7, 10)
            .Columns.Append("BQ06", 5, 7)
            .Columns.Append("PK06", 202, 16)
            .Columns.Append("DT06", 7, 10)
            .Columns.Append("BQ07", 5, 7)
            .Columns.Append("PK07", 202, 16)
            .Columns.Append("DT07", 7, 10)
            .Columns.Append("BQ08", 5, 7)
            .Columns.Append("PK08", 202, 16)
            .Columns.Append("DT08", 7, 10)
            .Columns.Append("BQ09", 5, 7)
            .Columns.Append("PK09", 202, 16)
            .Columns.Append("DT09", 7, 10)
            .Columns.Append("BQ10", 5, 7)
            .Columns.Append("PK10", 202, 16)
            .Columns.Append("DT10", 7, 10)
            .Columns.Append("BQ11", 5, 7)
            .Columns.Append("PK11", 202, 16)
            .Columns.Append("DT11", 7, 10)
            .Columns.Append("BQ12", 5, 7)
            .Columns.Append("PK12", 202, 16)
            .Columns.Append("DT12", 7, 10)
            .Columns.Append("BQ13", 5, 7)
            .Columns.Append("PK13", 202, 16)
            .Columns.Append("DT13", 7, 10)
            .Columns.Append("BQ14", 5, 7)
            .Columns.Append("PK14", 202, 16)
            .Columns.Append("DT14", 7, 10)
            .Columns.Append("BQ15", 5, 7)
            .Columns.Append("PK15", 202, 16)
            .Columns.Append("DT15", 7, 10)
            .Columns.Append("BQ16", 5, 7)
            .Columns.Append("PK16", 202, 16)
            .Columns.Append("DT16", 7, 10)
            .Columns.Append("BQ17", 5, 7)
            .Columns.Append("PK17", 202, 16)
            .Columns.Append("DT17", 7, 10)
            .Columns.Append("BQ18", 5, 7)
            .Columns.Append("PK18", 202, 16)
            .Columns.Append("DT18", 7, 10)
            .Columns.Append("BQ19", 5, 7)
            .Columns.Append("PK19", 202, 16)
            .Columns.Append("DT19", 7, 10)
            .Columns.Append("BQ20", 5, 7)
            .Columns.Append("PK20", 202, 16)
            .Columns.Append("DT20", 7, 10)

            .Columns.Append("OPICST", 5, 10)

            .Columns.Append("PPINO", 202, 14) '2011.12.01
            .Columns.Append("UPBRANCH", 5, 10)
            .Columns.Append("CRUSD", 5, 7)
            .Columns.Append("INREC", 5, 5)
            ' OTQTY is the last column that an existing TABLE1 is assumed to have; each column
            ' after it is also checked for and added by the upgrade branch below with the same
            ' type and length, so a change to one of them has to be made in both places.
            .Columns.Append("OTQTY", 5, 7)
            '2015.11.25 SASONBR, SDES
            .Columns.Append("SASONBR", 202, 22)
            .Columns.Append("SDES1", 202, 30)
            .Columns.Append("SDES2", 202, 30)

            '2018.06.15 FANM
            .Columns.Append("FANM", 202, 8)
            '2019.03.13 OTR5
            .Columns.Append("OTR5", 202, 2)
            '2019.06.06 BARCODENBR
            .Columns.Append("BARCODENBR", 202, 22)
            '2019.09.19 NCMNBR
            .Columns.Append("NCMNBR", 202, 22)
            '2020.07.21 SPMARK 
            .Columns.Append("SPMARK", 202, 30)
            '2020.11.17 SPMARKCSTM,SPMARKFCTY，INSPECTRPT
            .Columns.Append("SPMARKCSTM", 202, 30)
            .Columns.Append("SPMARKFCTY", 202, 30)
            .Columns.Append("INSPECTRPT", 202, 256)

            ' Marks every column appended so far as nullable (the index runs from 0 to Count - 1),
            ' so rows can be inserted without a value for each column; this has to run after the
            ' last column Append to cover all of them.
            For i = 0 To .Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Only Name and Columns are set on each index, so with the ADOX defaults they are
            ' neither unique nor primary keys, and duplicate ITMREC or NBR values are accepted.
            indx0 = New ADOX.Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC")
            End With
            .Indexes.Append(indx0)

            indx1 = New ADOX.Index
            With indx1
                .Name = "NBR"
                .Columns.Append("NBR")
            End With
            .Indexes.Append(indx1)

            indx2 = New ADOX.Index
            With indx2
                .Name = "OURNBR"
                .Columns.Append("OURNBR")
            End With
            .Indexes.Append(indx2)

            indx3 = New ADOX.Index
            With indx3
                .Name = "CSREC"
                .Columns.Append("CSREC")
            End With
            .Indexes.Append(indx3)

            ' This index covers two columns, ordered by FCTY and then ITMREC, unlike the
            ' single-column indexes around it.
            indx4 = New ADOX.Index
            With indx4
                .Name = "FCTY"
                .Columns.Append("FCTY")
                .Columns.Append("ITMREC")
            End With
            .Indexes.Append(indx4)

            indx5 = New ADOX.Index
            With indx5
                .Name = "BRCN"
                .Columns.Append("BRCN")
            End With
            .Indexes.Append(indx5)

        End With

        ' Appending writes the whole definition to the file in one step; the check below treats
        ' one specific error number from this call as meaning TABLE1 is already in the file.
        Cat.Tables.Append(tbl)

        ' On that error the unsaved definition is dropped and the stored table is upgraded in
        ' place instead; any other result, success included, goes to the Else branch, which only
        ' releases the objects.
        If Err.Number = -2147217857 Then
            tbl = Nothing

            ' Each check below clears DD1, scans every column name of the stored TABLE1 and sets
            ' DD1 to "HAVE" on a match; only when nothing matched is the column appended, so
            ' running this on a file that is already upgraded adds nothing.
            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "SASONBR" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("SASONBR", 202, 22)
                ' Setting the Jet allow zero length property to -1 (True) lets the added text
                ' column store empty strings as well as nulls.
                Cat.Tables("TABLE1").Columns("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
                ' ClmAdd is only ever set to "Y" in this routine and never reset here.
                ClmAdd = "Y"
            End If

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "SDES1" Then DD1 = "HAVE"
            Next
            ' Only SDES1 is looked for, yet SDES2 is added with it, so the pair is handled as one
            ' unit keyed on SDES1.
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("SDES1", 202, 30)
                Cat.Tables("TABLE1").Columns("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", 202, 30)
                Cat.Tables("TABLE1").Columns("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
                ClmAdd = "Y"
            End If
            DD1 = ""

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "FANM" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("FANM", 202, 8)
                Cat.Tables("TABLE1").Columns("FANM").Properties("Jet OLEDB:allow zero length").Value = -1

                ClmAdd = "Y"
            End If
            DD1 = ""

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "OTR5" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("OTR5", 202, 2)
                Cat.Tables("TABLE1").Columns("OTR5").Properties("Jet OLEDB:allow zero length").Value = -1

                ClmAdd = "Y"
            End If
            DD1 = ""

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "BARCODENBR" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("BARCODENBR", 202, 22)
                Cat.Tables("TABLE1").Columns("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1

                ClmAdd = "Y"
            End If
            DD1 = ""

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "NCMNBR" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("NCMNBR", 202, 22)
                Cat.Tables("TABLE1").Columns("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1

                ClmAdd = "Y"
            End If
            DD1 = ""

            DD1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "SPMARK" Then DD1 = "HAVE"
            Next
            ' In the same way SPMARK stands for the group SPMARK, SPMARKCSTM and SPMARKFCTY, and
            ' all three are appended together when SPMARK is missing.
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("SPMARK", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARK").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SPMARKCSTM", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARKCSTM").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SPMARKFCTY", 202, 30)
                Cat.Tables("TABLE1").Columns("SPMARKFCTY").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            DD1 = ""

            ' INSPECTRPT is checked on its own, apart from the SPMARK group, so a table that
            ' already had SPMARK still gains it when it lacks INSPECTRPT.
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(CDbl(i)).Name = "INSPECTRPT" Then DD1 = "HAVE"
            Next
            If DD1 <> "HAVE" Then

                Cat.Tables("TABLE1").Columns.Append("INSPECTRPT", 202, 256)
                Cat.Tables("TABLE1").Columns("INSPECTRPT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            DD1 = ""

            ' The upgrade path releases the connection and the catalog itself, so neither branch
            ' leaves the file held open when the routine returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else
            ' Nothing more is done to the file on this path; the in-memory table object is
            ' released along with the connection and catalog.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        End If

    End Sub

End Module
