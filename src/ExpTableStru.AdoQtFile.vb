' Ensures that a password-protected Jet database named after PINO exists in OQtDir and that it
' holds TABLE1 with the full current column layout. AdoQtFile first creates the .MDB file if it is
' absent. It then opens the file through an ADODB connection bound to an ADOX catalog and tries to
' append a freshly built TABLE1 with its columns and indexes. If that append fails with the code
' the branch treats as "table already exists", the existing table is upgraded in place by adding
' any missing column groups; otherwise the connection is closed and FirstOPenFile is called.
' Module-level fields carry the path, password, catalog, connection and scratch flag between these
' steps.
Partial Module ExpTableStru
    '***************************************************************************************************************************
    Public Sub AdoQtFile()
        ' OQtDir is joined directly to PINO, so it must already end with a path separator; for
        ' example, OQtDir "Q\" and PINO "A1" give "Q\A1.MDB". TblName is set here, but the upgrade
        ' branch below uses the literal "TABLE1", so the two must change together.
        DbsName = OQtDir & PINO & ".MDB" : TblName = "TABLE1"
        ' Dir returns an empty string when no file matches, so this branch runs only when the
        ' database file is missing.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create builds the empty database with the password from PSWD and leaves a
            ' connection open; that connection is closed at once so the file can be reopened below
            ' through CatConn.
            Cat = New ADOX.Catalog() : Cat.Create(strConn) : CType(Cat.ActiveConnection, ADODB.Connection).Close() : Cat = Nothing
        End If
        Cat = New ADOX.Catalog() : CatConn = New ADODB.Connection
        ' Opening the connection explicitly keeps a handle in CatConn, which both exit paths close
        ' later.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, runtime errors are skipped and only recorded in Err, which is how the
        ' duplicate-table case is detected after Cat.Tables.Append.
        On Error Resume Next
        tbl = New ADOX.Table : With tbl
            ' The table is attached to the open catalog before any column or index is added to it.
            .ParentCatalog = Cat : .Name = TblName
            ' Type code 5 is ADO's adDouble and 202 is adVarWChar; the third argument is the
            ' defined size, so a 202 column of size 22 holds up to 22 characters. Any column added
            ' to this list also needs a matching check-and-append block in the upgrade branch, or
            ' existing files will never receive it.
            .Columns.Append("ITMREC", 5, 5) : .Columns.Append("CSREC", 5, 5)
            .Columns.Append("OURNBR", 202, 22) : .Columns.Append("NBR", 202, 22) : .Columns.Append("PINBR", 202, 22)
            .Columns.Append("BRAND", 202, 15) : .Columns.Append("MODELA", 202, 15) : .Columns.Append("MODELB", 202, 15) : .Columns.Append("YEA", 202, 15)
            .Columns.Append("DES1", 202, 30) : .Columns.Append("DES2", 202, 30) : .Columns.Append("DES3", 202, 30) : .Columns.Append("DES4", 202, 30) : .Columns.Append("DES5", 202, 30)
            .Columns.Append("DES6", 202, 30) : .Columns.Append("DES7", 202, 30) : .Columns.Append("DES8", 202, 30) : .Columns.Append("DES9", 202, 30) : .Columns.Append("DES10", 202, 30)
            .Columns.Append("DESP1", 202, 30) : .Columns.Append("DESP2", 202, 30) : .Columns.Append("DESP3", 202, 30) : .Columns.Append("DESP4", 202, 30) : .Columns.Append("DESP5", 202, 30)
            .Columns.Append("DESP6", 202, 30) : .Columns.Append("DESP7", 202, 30) : .Columns.Append("DESP8", 202, 30) : .Columns.Append("DESP9", 202, 30) : .Columns.Append("DESP10", 202, 30)
            .Columns.Append("QTY", 5, 7) : .Columns.Append("QNTY", 5, 5) : .Columns.Append("PACK", 5, 6) : .Columns.Append("NW", 5, 7) : .Columns.Append("GW", 5, 7)
            .Columns.Append("UNIT", 202, 5) : .Columns.Append("CUNIT", 202, 5)
            .Columns.Append("USD", 202, 3)
            .Columns.Append("OUP", 5, 10) : .Columns.Append("QUP", 5, 10) : .Columns.Append("UP", 5, 10)
            .Columns.Append("CST", 5, 10) : .Columns.Append("PICST", 5, 10) : .Columns.Append("FCTY", 202, 8) : .Columns.Append("FCTYNBR", 202, 22) : .Columns.Append("FBND", 202, 10)
            .Columns.Append("DSCNT", 5, 7) : .Columns.Append("MEA", 5, 8) : .Columns.Append("MEMK", 202, 1) : .Columns.Append("OTRA", 202, 1) : .Columns.Append("OTRB", 202, 1)
            .Columns.Append("OTRC", 202, 1) : .Columns.Append("OPICST", 5, 10) : .Columns.Append("PPINO", 202, 14) : .Columns.Append("CRUSD", 5, 7) : .Columns.Append("INREC", 5, 5)
            .Columns.Append("BRCN", 5, 4)
            .Columns.Append("BTL1", 202, 90) : .Columns.Append("BTL2", 202, 90) : .Columns.Append("UPBRANCH", 5, 10) : .Columns.Append("SASONBR", 202, 22) : .Columns.Append("SDES1", 202, 30) : .Columns.Append("SDES2", 202, 30) : .Columns.Append("FANM", 202, 8) : .Columns.Append("OTR5", 202, 2)
            .Columns.Append("BARCODENBR", 202, 22)
            .Columns.Append("NCMNBR", 202, 22) : .Columns.Append("SPMARK", 202, 30) : .Columns.Append("SPMARKCSTM", 202, 30) : .Columns.Append("SPMARKFCTY", 202, 30)
            .Columns.Append("CSTDLR", 202, 3) : .Columns.Append("CFTCBM", 202, 1)
            .Columns.Append("LENGTH", 5, 8) : .Columns.Append("WIDTH", 5, 8) : .Columns.Append("HEIGHT", 5, 8) : .Columns.Append("CMINCH", 202, 1) : .Columns.Append("HPLINKADD", 202, 200)
            ' Sets attribute 2 (adColNullable) on every column appended above, so new rows may
            ' leave any field empty.
            For i As Double = 0 To .Columns.Count - 1
                .Columns.Item(i).Attributes = 2
            Next
            ' Six indexes follow, each on a single column except FCTY, which combines FCTY and
            ' ITMREC in that order; each index is named after its first column.
            indx0 = New ADOX.Index : With indx0 : .Name = "ITMREC" : .Columns.Append("ITMREC", 202) : End With
            tbl.Indexes.Append(indx0)
            indx1 = New ADOX.Index : With indx1 : .Name = "NBR" : .Columns.Append("NBR", 202) : End With
            tbl.Indexes.Append(indx1)
            indx2 = New ADOX.Index : With indx2 : .Name = "OURNBR" : .Columns.Append("OURNBR", 202) : End With
            tbl.Indexes.Append(indx2)
            indx3 = New ADOX.Index : With indx3 : .Name = "CSREC" : .Columns.Append("CSREC", 202) : End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.Index : With indx4 : .Name = "FCTY" : .Columns.Append("FCTY", 202) : .Columns.Append("ITMREC", 202) : End With
            tbl.Indexes.Append(indx4)
            indx5 = New ADOX.Index : With indx5 : .Name = "BRCN" : .Columns.Append("BRCN", 202) : End With
            tbl.Indexes.Append(indx5)
        End With : Cat.Tables.Append(tbl)
        ' Cat.Tables.Append runs on the line before this one; when TABLE1 is already in the file,
        ' the append fails with this code, and the existing table is brought up to the current
        ' layout instead of being replaced, so its rows are kept.
        If Err.Number = -2147217857 Then
            ' FF1 is a scratch flag: each block below resets it, scans every column name of TABLE1
            ' for one marker column, and sets it to "HAVE" on a match.
            tbl = Nothing : FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "FBND" Then
                    FF1 = "HAVE"
                End If
            Next
            ' Only the marker column is tested, so a group of columns is treated as present or
            ' absent as a whole; here the group is just FBND.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("FBND", 202, 10)
                ' -1 is the COM value for True, so it matches the True used in the LENGTH block;
                ' any error from setting this property on a numeric column such as BRCN is skipped
                ' under On Error Resume Next.
                Cat.Tables.Item("TABLE1").Columns.Item("FBND").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "BRCN" Then
                    FF1 = "HAVE"
                End If
            Next
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("BRCN", 5, 4)
                Cat.Tables.Item("TABLE1").Columns.Item("BRCN").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "BTL1" Then
                    FF1 = "HAVE"
                End If
            Next
            ' BTL1 is the marker for both BTL1 and BTL2, which are appended together as
            ' 90-character text columns.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("BTL1", 202, 90)
                Cat.Tables.Item("TABLE1").Columns.Item("BTL1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("BTL2", 202, 90)
                Cat.Tables.Item("TABLE1").Columns.Item("BTL2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "SASONBR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' SASONBR is the marker for six columns: UPBRANCH, SASONBR, SDES1, SDES2, FANM and
            ' OTR5 are appended together when it is missing.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("UPBRANCH", 5, 0)
                Cat.Tables.Item("TABLE1").Columns.Item("UPBRANCH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SASONBR", 202, 22)
                Cat.Tables.Item("TABLE1").Columns.Item("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SDES1", 202, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SDES2", 202, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("FANM", 202, 8)
                Cat.Tables.Item("TABLE1").Columns.Item("FANM").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("OTR5", 202, 2)
                Cat.Tables.Item("TABLE1").Columns.Item("OTR5").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = "" : FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "BARCODENBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("BARCODENBR", 202, 22)
                Cat.Tables.Item("TABLE1").Columns.Item("BARCODENBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "NCMNBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("NCMNBR", 202, 22)
                Cat.Tables.Item("TABLE1").Columns.Item("NCMNBR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "SPMARK" Then
                    FF1 = "HAVE"
                End If
            Next
            ' SPMARK is the marker for SPMARK, SPMARKCSTM and SPMARKFCTY, which are added as one
            ' group of 30-character text columns.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("SPMARK", 202, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("SPMARK").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SPMARKCSTM", 202, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("SPMARKCSTM").Properties("Jet OLEDB:Allow Zero Length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("SPMARKFCTY", 202, 30)
                Cat.Tables.Item("TABLE1").Columns.Item("SPMARKFCTY").Properties("Jet OLEDB:Allow Zero Length").Value = -1
            End If
            FF1 = "" : FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "CSTDLR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' CSTDLR is the marker for CSTDLR and the one-character CFTCBM, which are appended
            ' together.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("CSTDLR", 202, 3)
                Cat.Tables.Item("TABLE1").Columns.Item("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables.Item("TABLE1").Columns.Append("CFTCBM", 202, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '<=========================ADD 01/14/2015
            FF1 = ""
            FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "LENGTH" Then
                    FF1 = "HAVE"
                End If
            Next
            ' LENGTH is the marker for four measurement columns: LENGTH, WIDTH and HEIGHT as
            ' doubles, plus the one-character CMINCH.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("LENGTH", 5, 8)
                Cat.Tables.Item("TABLE1").Columns.Item("LENGTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append("WIDTH", 5, 8)
                Cat.Tables.Item("TABLE1").Columns.Item("WIDTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append("HEIGHT", 5, 8)
                Cat.Tables.Item("TABLE1").Columns.Item("HEIGHT").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append("CMINCH", 202, 1)
                Cat.Tables.Item("TABLE1").Columns.Item("CMINCH").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            '=========================ADD 01/14/2015>
            '<=========================ADD 02/11/2015
            FF1 = "" : FF1 = ""
            For i As Double = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If (Cat.Tables.Item("TABLE1").Columns.Item(i).Name) = "HPLINKADD" Then
                    FF1 = "HAVE"
                End If
            Next
            ' HPLINKADD is the widest text column, at 200 characters, and forms a group of its
            ' own.
            If Not FF1 = "HAVE" Then
                Cat.Tables.Item("TABLE1").Columns.Append("HPLINKADD", 202, 200)
                Cat.Tables.Item("TABLE1").Columns.Item("HPLINKADD").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' After the last check, the flag is cleared, and the next line closes the connection
            ' and releases both objects; this upgrade path ends without calling FirstOPenFile.
            FF1 = ""
            '=========================ADD 02/11/2015>
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            ' This path runs whenever Err.Number differs from the duplicate-table code, including
            ' 0 after a successful create, so a newly built TABLE1 always ends up here.
            tbl = Nothing
            CatConn.Close() : CatConn = Nothing : Cat = Nothing
            ' FirstOPenFile is called only after CatConn is closed and the catalog is released, so
            ' this routine holds no schema connection open while it runs.
            Call FirstOPenFile()
        End If
    End Sub
End Module
