' Each routine makes sure a password-protected Jet .MDB file exists and holds a table named TABLE1
' with a fixed column layout. If Dir finds no file, the routine creates an empty database first.
' It then opens the file through the module-level Cat and CatConn and tries to add the table,
' keeping errors from stopping the run. DbsName, TblName, strConn, Cat, CatConn and tbl are shared
' module state, so the two routines must not run at the same time. The layouts are identical,
' except that AdoLCstmFile also indexes PINBR.
Imports System.IO
Imports ADODB
Imports ADOX

Partial Module MfaTableStru
    ''' <summary>
    ''' Builds the path by plain concatenation, so LcstmDir must already end with a path separator.
    ''' For example, LcstmDir "D:\DATA\" with MCSTM "K01" gives "D:\DATA\K01.MDB".
    ''' </summary>
    Public Sub AdoLCstmFile()
        DbsName = LcstmDir & MCSTM & ".MDB"
        TblName = "TABLE1"
        ' Dir returns an empty string when no file matches the path, so this branch runs only on
        ' first use for this name.
        If Trim(Dir(DbsName)) = "" Then
            '数据库不存在,建立之
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes a new empty database encrypted with PSWD and leaves its
            ' connection open. The next line closes that connection so the file can be reopened
            ' below.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' This open builds its own connection string with the password rather than using strConn.
        ' Without the password, opening the file created above would fail.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' From here on, any failing call is skipped silently, including a rejected column or index
        ' definition. The only error the code inspects afterward is the one from
        ' Cat.Tables.Append.
        On Error Resume Next
        tbl = New Table '表格变量
        With tbl
            .ParentCatalog = Cat
            .Name = TblName '名称
            ' Column order here is the order the table gets. The defined sizes set the maximum
            ' characters for the adVarWChar text columns.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("HDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("LRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("LDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            ' Runs after all columns are appended, so Count covers every one. ADOX creates columns
            ' as required unless adColNullable is set, and inserts that leave any field empty
            ' would then be rejected.
            For I As Integer = 0 To tbl.Columns.Count - 1
                '修改单个列的属性
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable '可为空
            Next I
            ' Each index takes the name of the single column it covers. No Unique setting is
            ' given, so duplicate NBR, OURNBR or PINBR values are allowed.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("PINBR", "PINBR")
        End With

        ' Appending writes TABLE1 into the file. When the file already has TABLE1, this call
        ' raises an error that On Error Resume Next swallows, and the existing table and its data
        ' are left untouched.
        Cat.Tables.Append(tbl)  '创建此表
        ' Both outcomes release the objects in the same order: drop the table object, close the
        ' shared connection, then clear it and the catalog. This leaves no open handle on the
        ' .MDB, and the next call starts with fresh objects.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Same steps as AdoLCstmFile, but for the file named by LcntyDir and MCNTY. As before,
    ''' LcntyDir must end with a separator because the parts are joined directly.
    ''' </summary>
    Public Sub AdoLCntyFile()
        DbsName = LcntyDir & MCNTY & ".MDB"
        TblName = "TABLE1"
        ' The database is created only when Dir reports no file at this path. An existing file is
        ' reused as is, and must open with PSWD.
        If Trim(Dir(DbsName)) = "" Then
            '数据库不存在,建立之
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, Connection).Close()
            Cat = Nothing
        End If
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New Catalog
        CatConn = New Connection
        ' The password is supplied again here because the file was created encrypted with PSWD.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        Cat.ActiveConnection = CatConn
        ' Errors past this point are ignored, so a partly invalid table definition can still reach
        ' the append without any visible failure.
        On Error Resume Next
        tbl = New Table '表格变量
        With tbl
            .ParentCatalog = Cat
            .Name = TblName '名称
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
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
            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
            .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("HFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("HDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("LRAT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LCOST", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("LFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("LDT", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 7)
            ' Marks every column nullable so rows may be saved with any field left empty.
            For I As Integer = 0 To tbl.Columns.Count - 1
                '修改单个列的属性
                .Columns(I).Attributes = ColumnAttributesEnum.adColNullable '可为空
            Next I
            ' Only NBR and OURNBR are indexed in this file. Lookups by PINBR here get no index,
            ' unlike the file built by AdoLCstmFile.
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
        End With

        ' If TABLE1 already exists, the append fails quietly and the current table keeps its
        ' columns. Layout changes made above therefore reach only newly created files.
        Cat.Tables.Append(tbl)  '创建此表
        ' Whichever branch runs, the connection is closed and the shared variables are set to
        ' Nothing. Later code must not expect Cat or CatConn to still be open.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End If

    End Sub

End Module
