' Makes sure each MFA code has its own password-protected Jet database under MaFctyDir, holding a
' table named TABLE1, and fills that table once from the shared MFAGROUP database. MaFctyFile
' creates the file and table when the file is missing, or renames a legacy table when the file
' exists, and then usually calls MaFa2ToFa2 to copy rows. Both procedures rely on module-level
' state set elsewhere: MFA, PSWD, MaShipDir, MaFctyDir and OperDir. The ADODB and ADOX objects
' they use are module-level fields, and each procedure releases them before it returns.
Imports ADODB
Imports ADOX

Partial Module MaShipping

    Sub MaFctyFile()
        ' DbsName is the shared group file. It is not opened here and is only checked for
        ' existence later, in MaFa2ToFa2. DbsNameA is the per-MFA file that this procedure builds
        ' or repairs.
        DbsName = MaShipDir & "MFAGROUP.MDB"
        DbsNameA = MaFctyDir & MFA & ".MDB"
        TblName = MFA : TblNameA = "TABLE1"

        ' Dir returns an empty string when the file is absent. Catalog.Create then writes a new,
        ' empty database protected by PSWD, and HaveMdb records that the table still has to be
        ' built.
        If Trim(Dir(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog() : Cat.Create(strConn) : Cat = Nothing : HaveMdb = "N"
        Else
            HaveMdb = "Y"
        End If

        If HaveMdb = "N" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";"
            Cat = New ADOX.Catalog() : CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & _
                                ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            ' From here to the end of the Sub, errors do not stop execution. A failing Append or
            ' Close simply continues, and only Err.Number after Cat.Tables.Append is examined.
            On Error Resume Next
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat
                .Name = TblNameA
                ' Column order matters because MaFa2ToFa2 copies values by position. The first
                ' source column lands in ITMREC, the second in OURNBR, and so on.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 6)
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
                .Columns.Append("PIQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("TPQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("TSQ", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("HQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("HIPRC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("HDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("PCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("NOWPRC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("LQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("LCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("BSTPRC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("LDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
                .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
                .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("QQRAT", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("QCRY", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("QPRC", ADOX.DataTypeEnum.adDouble, 10)
                .Columns.Append("QDTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
                ' Attribute value 2 is adColNullable, so every column, including the Double and
                ' Date ones, accepts missing values from copied rows.
                For i As Integer = 0 To tbl.Columns.Count - 1
                    .Columns(i).Attributes = 2
                Next i
                ' Each index takes the same name as the column it covers, which speeds lookups by
                ' NBR, OURNBR and FCTYNBR.
                .Indexes.Append("NBR", "NBR")
                .Indexes.Append("OURNBR", "OURNBR")
                .Indexes.Append("FCTYNBR", "FCTYNBR")
            End With
            Cat.Tables.Append(tbl)
            ' With this particular error code, the objects are released and no data is copied. Any
            ' other result, including success, goes on to seed the new table.
            If Err.Number = -2147217857 Then
                tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
            Else
                tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
                Call MaFa2ToFa2()
            End If
        Else

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";"
            Cat = New ADOX.Catalog() : CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsNameA & _
                                ";Jet OLEDB:Database Password=" & PSWD & ";")
            Cat.ActiveConnection = CatConn
            ' Only the last entry of the catalog's Tables collection is checked. If that entry is
            ' named after MFA, it is renamed so that MaFa2ToFa2 can open it under the fixed name
            ' TABLE1.
            AA = Cat.Tables(Cat.Tables.Count - 1).Name
            If Trim(AA) = Trim(MFA) Then Cat.Tables(Cat.Tables.Count - 1).Name = "TABLE1"
            Cat = Nothing : CatConn.Close() : CatConn = Nothing
            Call MaFa2ToFa2()
        End If
    End Sub

    ''' <summary>
    ''' Copies rows from the MFA table of the group database into TABLE1 of the per-MFA database,
    ''' but only when TABLE1 is still empty. Repeated calls therefore never add duplicate rows.
    ''' </summary>
    Sub MaFa2ToFa2()
        ConnChang = CreateObject("ADODB.Connection")
        RsChang = CreateObject("ADODB.Recordset")
        MdbChang = MaFctyDir & MFA & ".MDB;"

        ConnChang.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                 MdbChang & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Both recordsets use a server cursor, keyset type 1, optimistic locking 3 and
        ' table-direct option 512. The keyset cursor makes RecordCount return a real count rather
        ' than -1, and the emptiness test below depends on that.
        RsChang.CursorLocation = 2
        SqlChang = "TABLE1"
        RsChang.Open(SqlChang, ConnChang, 1, 3, 512)
        If RsChang.RecordCount = 0 Then
            ' The existence test uses DbsName under MaShipDir, while the file actually opened is
            ' MFAGROUP.MDB under OperDir.
            If Trim(Dir(DbsName)) <> "" Then
                ConnOld = CreateObject("ADODB.Connection")
                RsOld = CreateObject("ADODB.Recordset")
                MdbOld = OperDir & "MFAGROUP.MDB;"
                ConnOld.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                         MdbOld & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsOld.CursorLocation = 2
                SqlOld = MFA
                On Error Resume Next
                RsOld.Open(SqlOld, ConnOld, 1, 3, 512)
                ' With this error code, all four objects are closed and released and the Sub
                ' exits, leaving TABLE1 empty. A later call will try to seed it again.
                If Err.Number = -2147217865 Then RsOld = Nothing : ConnOld.Close() : ConnOld = Nothing : RsChang.Close() : RsChang = Nothing : ConnChang.Close() : ConnChang = Nothing : Exit Sub
                If RsOld.RecordCount > 0 Then
                    RsOld.MoveFirst()
                    While RsOld.EOF <> True
                        RsChang.AddNew()
                        ' Values are copied by ordinal, and the loop bound comes from the source
                        ' table. Source field J therefore goes to TABLE1 field J whatever its
                        ' name; for example, field 0 fills ITMREC.
                        For J As Integer = 0 To RsOld.Fields.Count - 1
                            RsChang.Fields(J).Value = RsOld.Fields(J).Value
                        Next J
                        ' Each row is written with its own Update before the loop advances the
                        ' source, so rows written before an interruption stay in TABLE1.
                        RsChang.Update()
                        RsOld.MoveNext()
                    End While
                End If
                RsOld.Close() : RsOld = Nothing
                ConnOld.Close() : ConnOld = Nothing
            End If
        End If
        RsChang.Close() : RsChang = Nothing
        ConnChang.Close() : ConnChang = Nothing
    End Sub


End Module
