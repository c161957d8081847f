Imports System.IO
Imports ADOX
Imports ADODB
Imports System.Reflection
Imports System.Object
Partial Module ProSinMdl01

    Public Sub ExchangeFile()
        Dim I As Integer
        ' OperDir is joined directly to the file name, so it must end with a path separator. For
        ' example, OperDir "D:\WORK\" gives "D:\WORK\EXCHANGE.MDB".
        ExpTableStru.DbsName = OperDir & "EXCHANGE.MDB"
        ExpTableStru.TblName = "TABLE1"

        ' A missing file is created empty with the PSWD password. The table itself is added
        ' further down, so both new and existing files go through the same steps.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            '第一次执行
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New CatalogClass() 'LOADS CATALOG

            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            Cat = Nothing
        Else

        End If

        'GOES BACK TO NO PASSWORD

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"

        Cat = New Catalog()

        'LOAD APPROPRIATE DRIVER OLEDB IN THIS CASE
        CatConn = New Connection()

        'open below allows a blank password to prevent "login box"  
        'from appearing when Cat updates, due to using secured workgroup.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        'TEMP CONNECTION TO HANDLE SECURITY PROBLEM
        'LETS US CREATE CATALOG W/O CONNECTION, SO WE CAN SET SECURITY
        'WITH WORKGROUP
        Cat.ActiveConnection = CatConn
        ' From here on a failing statement does not stop the routine. Creating the table fails
        ' with the exists code when the file already has TABLE1, and that code is what sends
        ' control to the upgrade branch below. Any other Err value, including 0, takes the Else
        ' branch.
        On Error Resume Next
        tbl = New ADOX.Table
        'LINKS THE CONNECTION TO CAT

        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("DLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("RATE", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("SETDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("LOCDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("DLRTITLE", ADOX.DataTypeEnum.adVarWChar, 30)

            ' This loop runs after all appends so it covers every column. A column appended after
            ' the loop does not get adColNullable.
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next I
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"

                'KEY INDEXES WILL BE DELETED AND CHANGED
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With

            tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "DLR"
                .Columns.Append("DLR", ADOX.DataTypeEnum.adVarWChar)
            End With

            tbl.Indexes.Append(ExpTableStru.indx1)
        End With

        'APPENDS CAT STRUCTURE TO THE MDB (HAS ALL FIELDS NOW)
        Cat.Tables.Append(tbl)

        If Err.Number = -2147217857 Then
            '-2147217857 =CODE NUMBER FOR THE MICROSOFT.JET.OLEDB.4.0 "RECORD ALREADY EXIST"
            tbl = Nothing
            ' FF1 is module-wide, so it is cleared before the scan and again afterwards. A stale
            ' "HAVE" would skip the upgrade.
            FF1 = ""
            ' Only DLRTITLE is checked. Older files are upgraded by appending that one column when
            ' it is missing.
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "DLRTITLE" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' The column is looked up by name after Append to set its property, so the append
                ' has to come first.
                Cat.Tables("TABLE1").Columns.Append("DLRTITLE", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("DLRTITLE").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            ' The connection is closed on both branches, so the file is not left open by this
            ' routine once it returns.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            '0 =CODE NUMBER FOR THE 第一次执行 TABLES WAS DEFINED COMPLETED ASSIGNED TO CAT NO PROBLEMS OCCURED
            '1 =CODE NUMBER FOR THE NO PROBLEMS OPENED DOSEN`T EXIST FILE
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        End If
    End Sub
    Public Sub SignPictureFile()
        Dim I As Integer
        ' TutorStatus "Y" or "X" selects a separate file. Both files get the same layout and
        ' upgrade, and neither path depends on OperDir.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ExpTableStru.DbsName = "C:\TOPEXP\SIGNFILE2.MDB"
        Else
            ExpTableStru.DbsName = "C:\TOPEXP\SIGNFILE.MDB"
        End If

        ExpTableStru.TblName = "TABLE1"

        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            '第一次执行
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New CatalogClass() 'LOADS CATALOG
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        Else

        End If
        'GOES BACK TO NO PASSWORD
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog()
        'LOAD APPROPRIATE DRIVER OLEDB IN THIS CASE
        CatConn = New Connection()

        'open below allows a blank password to prevent "login box"  
        'from appearing when Cat updates, due to using secured workgroup.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        'TEMP CONNECTION TO HANDLE SECURITY PROBLEM
        'LETS US CREATE CATALOG W/O CONNECTION, SO WE CAN SET SECURITY
        'WITH WORKGROUP
        Cat.ActiveConnection = CatConn
        On Error Resume Next

        tbl = New ADOX.Table
        'LINKS THE CONNECTION TO CAT

        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
            .Columns.Append("PICNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PICTDES", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PICPLEFT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICPTOP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICPHEIGHT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICPWIDTH", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICELEFT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICETOP", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICEHEIGHT", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICEWIDTH", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICRATE", ADOX.DataTypeEnum.adDouble, 10)
            .Columns.Append("PICPATH", ADOX.DataTypeEnum.adVarWChar, 100)

            .Columns.Append("PICPRATEWIDTH", ADOX.DataTypeEnum.adDouble, 10) 'add for pdf 生成
            .Columns.Append("PICPRATEHEIGHT", ADOX.DataTypeEnum.adDouble, 10) 'add for pdf 生成
            .Columns.Append("PICERATEWIDTH", ADOX.DataTypeEnum.adDouble, 10)  'add for pdf 生成
            .Columns.Append("PICERATEHEIGHT", ADOX.DataTypeEnum.adDouble, 10)  'add for pdf 生成


            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next I
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With

            tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New ADOX.Index
            With ExpTableStru.indx1
                .Name = "PICNAME"
                .Columns.Append("PICNAME", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
        End With

        '\\\\\\\FOR KEY INDEXES, WE MUST USE APPENDS WITH "CAT"
        Cat.Tables.Append(tbl)

        ' The four PDF columns are treated as one unit keyed on PICPRATEWIDTH. If PICPRATEWIDTH is
        ' present, none of the four are added, so they must be added or removed together.
        If Err.Number = -2147217857 Then
            '-2147217857 =CODE NUMBER FOR THE MICROSOFT.JET.OLEDB.4.0 "RECORD ALREADY EXIST"
            tbl = Nothing
            FF1 = ""
            For I = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(I).Name = "PICPRATEWIDTH" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("PICPRATEWIDTH", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PICPRATEWIDTH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PICPRATEHEIGHT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PICPRATEHEIGHT").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PICERATEWIDTH", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PICERATEWIDTH").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("PICERATEHEIGHT", ADOX.DataTypeEnum.adDouble, 10)
                Cat.Tables("TABLE1").Columns("PICERATEHEIGHT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            FF1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            '0 =CODE NUMBER FOR THE 第一次执行 TABLES WAS DEFINED COMPLETED ASSIGNED TO CAT NO PROBLEMS OCCURED
            '1 =CODE NUMBER FOR THE NO PROBLEMS OPENED DOSEN`T EXIST FILE
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Runs only when table creation did not report the exists code.
            ExpTableStru.FirstOPenFile()

        End If
    End Sub

    Public Sub AdoLogFile()
        Dim I As Integer
        ExpTableStru.DbsName = OperDir & "LOGRECORD.MDB"

        ExpTableStru.TblName = "TABLE1"

        If Trim(Dir(ExpTableStru.DbsName)) = "" Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New CatalogClass() 'LOADS CATALOG

            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            Cat = Nothing
        Else

        End If

        'GOES BACK TO NO PASSWORD

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"

        Cat = New Catalog()

        'LOAD APPROPRIATE DRIVER OLEDB IN THIS CASE
        CatConn = New Connection()

        'open below allows a blank password to prevent "login box"  
        'from appearing when Cat updates, due to using secured workgroup.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")

        'TEMP CONNECTION TO HANDLE SECURITY PROBLEM
        'LETS US CREATE CATALOG W/O CONNECTION, SO WE CAN SET SECURITY
        'WITH WORKGROUP
        Cat.ActiveConnection = CatConn
        On Error Resume Next

        tbl = New ADOX.Table
        'LINKS THE CONNECTION TO CAT

        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("INDATE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("HOSTNAME", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PROCEDURE", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PUMRK", ADOX.DataTypeEnum.adVarWChar, 1)

            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next I
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "INDATE"

                .Columns.Append("INDATE", ADOX.DataTypeEnum.adVarWChar)
                ' INDATE is a text column, so descending order compares characters, not date
                ' values.
                .Columns("INDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx0)
            ExpTableStru.indx1 = New ADOX.Index

            With ExpTableStru.indx1

                .Name = "PINUMBER"
                ' PINUMBER comes first and INDATE second, descending, so rows for one PINUMBER are
                ' ordered by INDATE from high to low.
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
                .Columns.Append("INDATE", ADOX.DataTypeEnum.adVarWChar)
                .Columns("INDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
            End With
            tbl.Indexes.Append(ExpTableStru.indx1)
        End With
        'APPENDS CAT STRUCTURE TO THE MDB (HAS ALL FIELDS NOW)
        Cat.Tables.Append(tbl)

        ' On an existing file, the new index layout is applied here. Column changes to the log
        ' table are not applied to older files by this branch.
        If Err.Number = -2147217857 Then
            '-2147217857 =CODE NUMBER FOR THE MICROSOFT.JET.OLEDB.4.0 "RECORD ALREADY EXIST"
            tbl = Nothing

            FF1 = ""

            ' An existing PINUMBER index marks the file as already upgraded. Otherwise the INDATE
            ' index is rebuilt descending and the composite index is added.
            For I = 0 To Cat.Tables("TABLE1").Indexes.Count - 1
                If Cat.Tables("TABLE1").Indexes(I).Name = "PINUMBER" Then
                    FF1 = "HAVE"
                End If
            Next

            If FF1 <> "HAVE" Then

                'KEY INDEXES WILL BE DELETED AND CHANGED

                Cat.Tables("TABLE1").Indexes.Delete("INDATE")
                ExpTableStru.indx0 = New ADOX.Index
                With ExpTableStru.indx0
                    .Name = "INDATE"
                    .Columns.Append("INDATE", ADOX.DataTypeEnum.adVarWChar)
                    .Columns("INDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx0)
                ExpTableStru.indx1 = New ADOX.Index

                With ExpTableStru.indx1
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar)
                    .Columns.Append("INDATE", ADOX.DataTypeEnum.adVarWChar)
                    .Columns("INDATE").SortOrder = ADOX.SortOrderEnum.adSortDescending
                End With
                Cat.Tables("TABLE1").Indexes.Append(ExpTableStru.indx1)
            End If


            FF1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            '0 =CODE NUMBER FOR THE 第一次执行 TABLES WAS DEFINED COMPLETED ASSIGNED TO CAT NO PROBLEMS OCCURED
            '1 =CODE NUMBER FOR THE NO PROBLEMS OPENED DOSEN`T EXIST FILE

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Runs only when table creation did not report the exists code.
            ExpTableStru.FirstOPenFile()

        End If
    End Sub

    Public Sub FldsUseNameSet()

        ExpTableStru.DbsName = OperDir & "FLDSNAME.MDB"
        ExpTableStru.TblName = "TABLE1"

        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            '第一次执行

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"

            Cat = New CatalogClass() 'LOADS CATALOG

            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            Cat = Nothing
        Else

        End If

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
        Cat = New Catalog()

        'LOAD APPROPRIATE DRIVER OLEDB IN THIS CASE
        CatConn = New Connection()

        'open below allows a blank password to prevent "login box"  
        'from appearing when Cat updates, due to using secured workgroup.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        'TEMP CONNECTION TO HANDLE SECURITY PROBLEM
        'LETS US CREATE CATALOG W/O CONNECTION, SO WE CAN SET SECURITY
        'WITH WORKGROUP
        Cat.ActiveConnection = CatConn
        On Error Resume Next

        tbl = New ADOX.Table
        'LINKS THE CONNECTION TO CAT

        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            .Columns.Append("FLDNAME", ADOX.DataTypeEnum.adVarWChar, 8)

            .Columns.Append("CHTCHS", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("ENG", ADOX.DataTypeEnum.adVarWChar, 20)

            .Columns.Append("CHTCHS2", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("ENG2", ADOX.DataTypeEnum.adVarWChar, 20)

            .Columns.Append("CHTCHS3", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("ENG3", ADOX.DataTypeEnum.adVarWChar, 20)
            Dim I As Integer
            For I = 0 To tbl.Columns.Count - 1
                .Columns(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next I
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "ITMREC"

                'KEY INDEXES WILL BE DELETED AND CHANGED
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar)
            End With

            tbl.Indexes.Append(ExpTableStru.indx0)

        End With
        'APPENDS CAT STRUCTURE TO THE MDB (HAS ALL FIELDS NOW)
        Cat.Tables.Append(tbl)
        ' An existing file is only closed here. Columns added to the layout above reach only newly
        ' created files unless an upgrade step is added to this branch.
        If Err.Number = -2147217857 Then
            '-2147217857 =CODE NUMBER FOR THE MICROSOFT.JET.OLEDB.4.0 "RECORD ALREADY EXIST"
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            '0 =CODE NUMBER FOR THE 第一次执行 TABLES WAS DEFINED COMPLETED ASSIGNED TO CAT NO PROBLEMS OCCURED
            '1 =CODE NUMBER FOR THE NO PROBLEMS OPENED DOSEN`T EXIST FILE
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Runs only when table creation did not report the exists code.
            ExpTableStru.FirstOPenFile()


        End If
    End Sub

    Public Sub FldNameChk()

    End Sub

End Module
