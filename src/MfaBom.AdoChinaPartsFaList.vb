' Makes sure the Jet database file CHPARTFA.MDB under LmfaDir exists and holds a TABLE1 with the
' expected columns and indexes, creating or extending it through ADOX. The routine first creates
' an empty password-protected database if the file is missing, then opens it through an ADODB
' connection bound to an ADOX catalog. It always tries to append a complete TABLE1 definition.
' When that append fails with one particular error number, it instead inspects the stored table
' and appends the remark and dealer columns that its scans find absent. The working objects and
' flags are declared outside this routine, and both branches close the connection and release them
' before returning.
Partial Module MfaBom

    ''' <summary>
    ''' Takes no arguments. It reads PSWD and LmfaDir from outside and leaves DbsNameA and TblName
    ''' set. LmfaDir is joined directly to the file name, so it must already end with a path
    ''' separator. Errors raised before the On Error Resume Next further down are not trapped here
    ''' and reach the caller.
    ''' </summary>
    Public Sub AdoChinaPartsFaList()

        ' TblName is set to TABLE1, but the repair branch below names TABLE1 literally, so the two
        ' must stay equal.
        DbsNameA = LmfaDir + "CHPARTFA.MDB" : TblName = "TABLE1"
        ' Dir$ returns an empty string when no file matches, so this block runs only when the file
        ' is absent. Catalog.Create makes a new empty database protected by PSWD. Its connection
        ' is closed at once so the file is released before it is reopened below.
        If Trim(Dir$(DbsNameA)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsNameA + ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DbsNameA + ";"
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        ' The password must match the one the file was created with. This Open comes before On
        ' Error Resume Next, so a failure here propagates to the caller rather than being skipped.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" + DbsNameA + ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' Binding the open connection makes every Tables access and Append below act on this file,
        ' which is why CatConn has to be closed explicitly at the end.
        Cat.ActiveConnection = CatConn
        '--------------------------------------------------
        On Error Resume Next
        ' On Error Resume Next is in force from here on. Any failing Append or property assignment
        ' is skipped silently, and only Err.Number, tested after the table append, shows what
        ' happened.
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Text columns are adVarWChar, and DefinedSize gives the maximum number of characters.
            ' For example, CODE holds up to 8 characters and NAME up to 30.
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("MAILCODE", ADOX.DataTypeEnum.adVarWChar, 7)
            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("REGISNBR", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("PROD", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHIP", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBADD2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBTEL1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBTEL2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX1", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBFAX2", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SUBEMAIL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBEMAIL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBOPER", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SUBASIT", ADOX.DataTypeEnum.adVarWChar, 30)
            ' CHO1 to CHO5 each hold a single character.
            .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO3", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO4", ADOX.DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHO5", ADOX.DataTypeEnum.adVarWChar, 1)
            ' RMK01 to RMK30 are thirty remark columns of 75 characters each. The repair branch
            ' below appends this same set to tables that lack it, so any change here must be
            ' mirrored there.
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
            '----------------------------------------------------------
            .Columns.Append("SCSTDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRRATE", ADOX.DataTypeEnum.adDouble, 10)
            ' The loop runs after every column has been appended, so it covers all of them.
            ' Attribute value 2 makes each column nullable, which lets rows be inserted with only
            ' some fields filled.
            For j As Integer = 0 To tbl.Columns.Count - 1
                tbl.Columns(j).Attributes = 2 'ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' Each index is named after its single column, giving indexed lookup on CODE, SNME,
            ' NAME, ADD1 and TEL1. None is marked unique or primary, so the database does not
            ' reject duplicate values in these columns.
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAME", "NAME")
            .Indexes.Append("ADD1", "ADD1")
            .Indexes.Append("TEL1", "TEL1")
        End With
        ' This is the step that actually writes the table into the file. On a database that
        ' already has TABLE1 it fails, and that failure, not a prior lookup, selects the branch
        ' below.
        Cat.Tables.Append(tbl)
        '--------------------------------------------------
        If Err.Number = -2147217857 Then
            ' Reached only when the append failed with that one error number. The in-memory tbl is
            ' dropped and the stored TABLE1 is examined instead. DD1 and AA serve as found flags:
            ' each is emptied before its scan and set to HAVE on a match.
            tbl = Nothing : DD1 = ""
            Dim s As Integer
            ' Checks every column name of the stored table. A match anywhere sets the flag, so the
            ' column order in the file does not matter.
            For s = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(s).Name = "SCSTDLR" Then DD1 = "HAVE"
            Next : If DD1 = "" Then
                ' Runs only when the scan found no SCSTDLR. Each RMK column is appended as
                ' nullable 75-character text, then fetched back by name so Allow Zero Length can
                ' be turned on, which lets an empty string be stored instead of requiring Null.
                ' Example: an older file whose TABLE1 ends at CHO5 leaves DD1 empty, gains RMK01
                ' to RMK30 here, and then gains SCSTDLR and DLRRATE in the next block.
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK01", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK01").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK02", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK02").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK03", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK03").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK04", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK04").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK05", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK05").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK06", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK06").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK07", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK07").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK08", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK08").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK09", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK09").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK10", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK10").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK11", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK11").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK12", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK12").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK13", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK13").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK14", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK14").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK15", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK15").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK16", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK16").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK17", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK17").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK18", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK18").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK19", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK19").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK20", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK20").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK21", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK21").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK22", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK22").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK23", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK23").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK24", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK24").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK25", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK25").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK26", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK26").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK27", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK27").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK28", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK28").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK29", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK29").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "RMK30", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 75, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("RMK30").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
            End If : AA = ""
            ' A second scan for the same column name, using its own flag AA. When SCSTDLR is
            ' already present, both scans set HAVE and neither block appends anything, so calling
            ' the routine again on an up-to-date file leaves the table unchanged.
            For y As Integer = 0 To Cat.Tables.Item("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(y).Name = "SCSTDLR" Then AA = "HAVE"
            Next : If AA = "" Then
                ' Adds the three-character SCSTDLR text column with zero-length strings allowed,
                ' followed by the nullable double DLRRATE.
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "SCSTDLR", .Type = ADOX.DataTypeEnum.adVarWChar, .DefinedSize = 3, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("SCSTDLR").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Cat.Tables.Item("TABLE1").Columns.Append(New ADOX.Column With {.Name = "DLRRATE", .Type = ADOX.DataTypeEnum.adDouble, .DefinedSize = 10, .Attributes = ADOX.ColumnAttributesEnum.adColNullable})
                Cat.Tables.Item("TABLE1").Columns("DRLRATE").Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
            End If : AA = ""
            ' Closing the connection and clearing the references keeps the MDB file from being
            ' held open after the routine returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This branch is also taken when the table append succeeded, because Err.Number is
            ' then 0, and for any other error number. In every such case the file is simply
            ' released without further checks.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If
    End Sub

End Module
