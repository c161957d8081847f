' Makes sure a password-protected Jet database named after PINO under the LAN folder holds a table
' TABLE1 with a fixed column layout, then calls FirstOPenFile. The .mdb file is created if it is
' missing, and a full TABLE1 definition is then appended. If that append raises the error code
' handled below, the existing TABLE1 only gets an FBND column when it lacks one, and the routine
' returns without calling FirstOPenFile. Otherwise a table named after PINO is either renamed to
' TABLE1 or dropped, and TABLE1 gets its indexes back if it has none. A fresh TABLE1 is built if
' neither table is left. Paths, catalog, connection and the flags AA to DD and FF1 are all
' module-level variables shared with the rest of the module.
Partial Module ExpBrarorexA

    ''' <summary>
    ''' LanDir, PINO and PSWD must be set before the call: PINO names both the .mdb file and the
    ''' table looked for inside it, and PSWD is needed both to create the file and to open it.
    ''' </summary>
    Public Sub QtForNbToLan()
        DbsName = OperDir & "QTGROUP.MDB"
        ' DbsNameA is the only database this routine touches; for example, PINO "A123" with LanDir
        ' "X:\" gives X:\OPERATE\QT-FILE\A123.MDB, so LanDir must end with a path separator.
        DbsNameA = LanDir & "OPERATE\QT-FILE\" & PINO & ".MDB"
        TblName = PINO
        TblNameA = "TABLE1"

        ''== Check the db existing or Not.
        '====================================================
        If Trim(Dir(DbsNameA)) = "" Then
            ' Dir returns an empty string when no file matches, so the database is created only
            ' when the file is absent, and an existing file is never replaced.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes the empty .mdb with the password taken from the connection
            ' string, so every later open must pass the same PSWD.
            Cat.Create(strConn)
            Cat = Nothing
        End If

        '== Create the Table1 in the folder of special db. 
        '== Check the table1 existing or not.
        '====================================================
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        ' This connection serves the catalogs below; only the branch that rebuilds TABLE1 closes
        ' and reopens it.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on any failing ADOX call is skipped silently, so the result of creating the
        ' table is judged only by reading Err.Number right after the table append.
        On Error Resume Next

        '== 1. Create Table1 file In QT File Folder =====================================
        '========================================
        tbl = New ADOX.Table

        ' The table is only a definition until Cat.Tables.Append; setting ParentCatalog first lets
        ' provider-specific properties of its columns be reached before then.
        tbl.ParentCatalog = Cat
        tbl.Name = TblNameA
        ' This column list, with its sizes, must stay identical to the copy in the rebuild branch
        ' further down, since either path can produce TABLE1.
        tbl.Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
        tbl.Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
        tbl.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
        tbl.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
        tbl.Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
        tbl.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
        tbl.Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
        tbl.Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
        tbl.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
        tbl.Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
        tbl.Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
        tbl.Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
        tbl.Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
        tbl.Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
        tbl.Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
        tbl.Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
        tbl.Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
        tbl.Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
        tbl.Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
        tbl.Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
        tbl.Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
        tbl.Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
        tbl.Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
        tbl.Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
        tbl.Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
        tbl.Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
        tbl.Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
        tbl.Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
        tbl.Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)

        tbl.Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
        tbl.Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5)
        Dim i As Integer
        For i = 0 To tbl.Columns.Count - 1
            ' Attribute value 2 is adColNullable, so every column accepts nulls; the loop runs
            ' after all the appends so that it also covers CRUSD and INREC.
            tbl.Columns(i).Attributes = 2
        Next i
        ' Each index has the same name as its single column and is defined before the table is
        ' appended, so a newly created TABLE1 carries all five.
        tbl.Indexes.Append("ITMREC", "ITMREC")
        tbl.Indexes.Append("NBR", "NBR")
        tbl.Indexes.Append("OURNBR", "OURNBR")
        tbl.Indexes.Append("CSREC", "CSREC")
        tbl.Indexes.Append("FCTY", "FCTY")

        Cat.Tables.Append(tbl)
        ' NewTbl1 records whether the append left no error; later it decides which of TABLE1 and
        ' the PINO table survives when both exist.
        Dim NewTbl1 As Boolean = (Err.Number = 0)
        ' This error code sends control into the path that treats TABLE1 as already present: only
        ' a missing FBND column is patched in, and the routine leaves without the PINO handling or
        ' FirstOPenFile.
        If Err.Number = &H80040E3F Then
            tbl = Nothing
            FF1 = ""
            Dim LLL As Integer
            For LLL = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                ' The loop does not stop at a match; FF1 ends as HAVE if any column is named FBND.
                If Cat.Tables("TABLE1").Columns(LLL).Name = "FBND" Then
                    FF1 = "HAVE"
                End If
            Next LLL

            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
                ' Setting allow zero length to -1 (True) lets the added FBND column store empty
                ' strings as well as nulls.
                Cat.Tables("TABLE1").Columns("FBND").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' FF1 is shared module state, so it is cleared before leaving.
            FF1 = ""

            ' The connection is closed here because Exit Sub skips the cleanup at the end of the
            ' routine.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        End If

        '== Check the Have Table In TABLE1 Commited 
        '========================================
        tbl = Nothing

        ' A new Catalog on the same connection reads its Tables collection fresh from the
        ' database, so the scan below sees a TABLE1 that was just appended.
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CatConn

        BB = ""
        CC = ""
        For n As Integer = 0 To Cat.Tables.Count - 1
            AA = Cat.Tables(n).Name
            ' Both names are trimmed, so a table whose name differs from PINO only by surrounding
            ' spaces still counts as the PINO table.
            If Trim(AA) = Trim(PINO) Then BB = "HAVEPINO"
            If Trim(AA) = "TABLE1" Then CC = "HAVETABLE1"
        Next

        ' When both exist and TABLE1 was only just created, it is dropped and the older PINO table
        ' becomes TABLE1. Otherwise TABLE1 is kept and the older PINO table is dropped.
        If CC = "HAVETABLE1" And BB = "HAVEPINO" Then
            If NewTbl1 Then
                Cat.Tables.Delete("TABLE1")
                ' Renaming keeps the PINO table's rows under the name TABLE1; such a table may
                ' lack the five indexes, which the index check below restores.
                Cat.Tables(PINO).Name = "TABLE1"
            Else
                ' Here the first append did not succeed, so the existing TABLE1 is kept and the
                ' PINO table is removed without its rows being carried over.
                For n As Integer = 0 To Cat.Tables.Count - 1
                    AA = Cat.Tables(n).Name
                    If Trim(AA) = Trim(PINO) Then
                        Cat.Tables.Delete(PINO)
                    End If
                Next
            End If
        ElseIf BB = "HAVEPINO" And CC = "" Then
            ' With no TABLE1 present, the PINO table is renamed so that its data become TABLE1.
            For n As Integer = 0 To Cat.Tables.Count - 1
                AA = Cat.Tables(n).Name
                If Trim(AA) = PINO Then
                    Cat.Tables(PINO).Name = "TABLE1"
                End If
            Next
        ElseIf CC = "" Then
        End If

        ' BB is reused below for the index count, so the flags are reset before the second scan.
        BB = ""
        CC = ""
        DD = ""
        For n As Integer = 0 To Cat.Tables.Count - 1
            AA = Cat.Tables(n).Name
            If Trim(AA) = "TABLE1" Then DD = "HAVETABLE"
        Next
        If DD = "HAVETABLE" Then
            ' A TABLE1 with no indexes at all, such as one renamed from the PINO table, gets the
            ' same five indexes a new one has; a table with at least one index is left as it is.
            BB = Cat.Tables("TABLE1").Indexes.Count
            If BB = 0 Then
                Cat.Tables("TABLE1").Indexes.Append("ITMREC", "ITMREC")
                Cat.Tables("TABLE1").Indexes.Append("NBR", "NBR")
                Cat.Tables("TABLE1").Indexes.Append("OURNBR", "OURNBR")
                Cat.Tables("TABLE1").Indexes.Append("CSREC", "CSREC")

                Cat.Tables("TABLE1").Indexes.Append("FCTY", "FCTY")
            End If
        Else ''Create TABLE1
            ' This branch runs when no TABLE1 remains, for example when the first append failed
            ' with another error and there was no PINO table; the connection is reopened and a new
            ' catalog used before the full definition is appended again.
            Cat = New ADOX.Catalog
            CatConn.Close()
            CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            On Error Resume Next
            '== 1. Create Table1 file In QT File Folder =====================================
            '========================================
            tbl = New ADOX.Table

            tbl.ParentCatalog = Cat
            tbl.Name = TblNameA
            tbl.Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("CSREC", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("PINBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)
            tbl.Columns.Append("QTY", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            tbl.Columns.Append("CUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            tbl.Columns.Append("USD", ADOX.DataTypeEnum.adVarWChar, 3)
            tbl.Columns.Append("OUP", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("UP", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("CST", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PICST", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            tbl.Columns.Append("FBND", ADOX.DataTypeEnum.adVarWChar, 10)
            tbl.Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
            tbl.Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OTRA", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OTRB", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OTRC", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("OPICST", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PPINO", ADOX.DataTypeEnum.adVarWChar, 14)

            tbl.Columns.Append("CRUSD", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("INREC", ADOX.DataTypeEnum.adDouble, 5)
            Dim j As Integer
            For j = 0 To tbl.Columns.Count - 1
                tbl.Columns(j).Attributes = 2
            Next j
            tbl.Indexes.Append("ITMREC", "ITMREC")
            tbl.Indexes.Append("NBR", "NBR")
            tbl.Indexes.Append("OURNBR", "OURNBR")
            tbl.Indexes.Append("CSREC", "CSREC")
            tbl.Indexes.Append("FCTY", "FCTY")

            ' The result of this append is not checked; the routine goes on to close the
            ' connection and call FirstOPenFile either way.
            Cat.Tables.Append(tbl)
        End If

        ' The cleanup and the FirstOPenFile call are reached on every path except the early exit
        ' taken when TABLE1 already existed.
        CatConn.Close()
        CatConn = Nothing
        Cat = Nothing
        '== First Open File 
        FirstOPenFile()
    End Sub

End Module
