' Makes sure the password-protected Jet database named from OFctyDir and MFA exists and holds a
' TABLE1 with the expected columns. AdoFctyFile creates the .MDB when it is missing and sets
' HaveMdb to say so, then opens the file through an ADO connection bound to an ADOX catalog and
' tries to append a fully defined TABLE1. If that append fails with one specific error code, the
' existing table is upgraded in place by adding any missing column groups; in every other case the
' catalog is released and FirstOPenFile is called. The routine works through fields it does not
' declare (DbsName, TblName, Cat, CatConn, tbl, HaveMdb, FF1), so values such as DbsName and
' HaveMdb stay set after it returns.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports ADOX


Partial Module ExpTableStru

    Sub FaAdd2ToFaAdd2()
    End Sub

    Sub AdoFctyFile()
        Dim I As Double

        ' The path is OFctyDir and MFA joined with nothing in between, so OFctyDir must already
        ' end with a separator; for example "C:\F\" and "A01" give "C:\F\A01.MDB".
        DbsName = OFctyDir & MFA & ".MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches, so only a missing database is created
        ' here.
        If Trim(Dir(DbsName)) = "" Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Create makes the empty database with this password and leaves an open connection in
            ' ActiveConnection, which is closed next so the file can be opened again below on a
            ' fresh connection.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            ' HaveMdb is "N" for a file created just now and "Y" for one that already existed, for
            ' other code to read afterwards.
            HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, any failing statement is skipped and the next one runs, which lets the
        ' Tables.Append below fail on an existing table without stopping the routine.
        On Error Resume Next

        ' This is the full current layout, built in one step when TABLE1 is new; a column added
        ' here also needs a check in the upgrade branch, or existing files will never receive it.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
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


            .Columns.Append("PIQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TPQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("TSQ", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            ''HAR
            .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("HCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HIPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HDTE", ADOX.DataTypeEnum.adDate, 10)

            ''PUR
            .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("NOWPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
            ''LST
            .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LQRAT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("LCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("BSTPRC", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LDTE", ADOX.DataTypeEnum.adDate, 10)
            ''----------
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("QNTY", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("PACK", ADOX.DataTypeEnum.adInteger, 6)
            .Columns.Append("NW", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("GW", ADOX.DataTypeEnum.adInteger, 7)

            ''WHS
            .Columns.Append("QUP", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QQRAT", ADOX.DataTypeEnum.adInteger, 7)
            .Columns.Append("QCRY", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QPRC", ADOX.DataTypeEnum.adInteger, 10)
            .Columns.Append("QDTE", ADOX.DataTypeEnum.adDate, 10)

            '' MEA CALC
            .Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SPMARKFCTY", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)

            'ADD LEN WIDTH HEIGHT TO TABLE---
            .Columns.Append("LENGTH", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("WIDTH", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("HEIGHT", ADOX.DataTypeEnum.adInteger, 8)
            .Columns.Append("CMINCH", ADOX.DataTypeEnum.adVarWChar, 1)

            ' Every column is made nullable, so a row can be written with only some fields filled.
            For I = 0 To .Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
        End With

        ' The append doubles as the test for whether TABLE1 already exists, and Err.Number is read
        ' right after it; a statement placed in between that raised its own error would change the
        ' branch taken.
        Cat.Tables.Append(tbl)
        ' Only this error code leads to the upgrade path; a successful append, where Err.Number is
        ' 0, and any other error both go to the Else branch.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ' FF1 is reset to "" before each scan so that a "HAVE" from an earlier group does not
            ' carry over and hide a missing column.
            FF1 = ""
            ' Each group is detected by one marker column: when SASONBR is present, SDES1 and
            ' SDES2 are not checked and are never added, even if one of them is absent.
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "SASONBR" Then FF1 = "HAVE"
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)
                Cat.Tables("TABLE1").Columns("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "SPMARKFCTY" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then


                ' SPMARKFCTY forms a group of its own and is checked and added alone.
                Cat.Tables("TABLE1").Columns.Append("SPMARKFCTY", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SPMARKFCTY").Properties("Jet OLEDB:allow zero length").Value = -1


            End If

            FF1 = ""
            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "CSTDLR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' CSTDLR is the marker for the pair CSTDLR and CFTCBM, which are added together.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables("TABLE1").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            FF1 = ""
            'ADD LEN WIDTH HEIGHT TO TABLE---
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "LENGTH" Then
                    FF1 = "HAVE"
                End If
            Next
            ' LENGTH is the marker for the four size columns LENGTH, WIDTH, HEIGHT and CMINCH,
            ' which are added together.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("LENGTH", ADOX.DataTypeEnum.adInteger, 8)
                Cat.Tables("TABLE1").Columns("LENGTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("WIDTH", ADOX.DataTypeEnum.adInteger, 8)
                Cat.Tables("TABLE1").Columns("WIDTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("HEIGHT", ADOX.DataTypeEnum.adInteger, 8)
                Cat.Tables("TABLE1").Columns("HEIGHT").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CMINCH", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("CMINCH").Properties("Jet OLEDB:allow zero length").Value = True
            End If
            FF1 = ""

            ' The upgrade path closes and releases the connection and catalog without calling
            ' FirstOPenFile.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch runs after a successful append of the new table or after any other
            ' error; the connection is closed and released before FirstOPenFile runs, so that call
            ' cannot use it.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFile()
        End If

    End Sub

End Module
