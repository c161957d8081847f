' Creates or extends a password-protected Jet .MDB file under C:\TOPEXP\OPERATE that holds one
' table, TABLE1, with a fixed set of text, number and date columns. Both procedures follow the
' same steps. They build the path from a module value and create the file through ADOX when Dir
' finds nothing. They then open it through an ADODB connection, try to append the full table
' definition with errors suppressed, and branch on the error code that append leaves behind. The
' two procedures share the module-level variables Cat, CatConn, tbl, strConn, TblName and FF1, and
' each sets Cat, CatConn and tbl to Nothing before returning. FirstOPenFile or FirstOPenFileA runs
' only after a table has just been created.
Imports System.Data.OleDb ' 09/08/2007 vb.net
Imports ADOX
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.IO


Partial Module ExpTableStru

    '20130604 add

#Region "AdoFctyFileExcel"

    ''' <summary>
    ''' Makes sure the MDB named by MFA exists and holds TABLE1 with every current column. On
    ''' return, HaveMdb is "N" when this call created the file and "Y" when the file was already on
    ''' disk. A newly appended table leads to FirstOPenFile, while an existing table gets its
    ''' missing column groups added in place.
    ''' </summary>
    Public Sub AdoFctyFileExcel()
'----------- 20130604 add  建立FCTY.MDBF
        DbsName = "C:\TOPEXP\OPERATE\" & MFA & ".MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when no file matches the path, so only a missing database
        ' file is created here.
        If Trim(Dir(DbsName)) = "" Then
            ' The same PSWD is put into both the creation string and the open string below, so the
            ' file can be reopened with the password it was created with.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            ' Catalog.Create leaves its own connection open; closing it releases the new file
            ' before a second connection is opened on it below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
            HaveMdb = "N"

        Else
            HaveMdb = "Y"

        End If


        ' A new Catalog is bound to an explicitly opened connection held in CatConn, so both
        ' branches at the end can close that connection directly.
        Cat = New Catalog()
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, every failing statement is skipped and its error code stays in Err; the
        ' check after the table append depends on this to see whether TABLE1 was already there
        ' instead of stopping.
        On Error Resume Next
       
        ' tbl is only a definition in memory; nothing is written to the file until
        ' Cat.Tables.Append is called.
        tbl = New Table()
        Dim i As Double
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            '========
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 6)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)

            '----                            
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            '----end
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)

            '-----------------
            .Columns.Append("PIQ", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("TPQ", DataTypeEnum.adDouble, 10) '20121225 modify   1 -> 10
            .Columns.Append("TSQ", DataTypeEnum.adDouble, 10) '20121225 modify

            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("HUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("HQRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("HCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HIPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("HDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("PUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("PQRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("PCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("NOWPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("PDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("LUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("LQRAT", DataTypeEnum.adDouble, 7) '20121225 modify
            .Columns.Append("LCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("BSTPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("LDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6)

            .Columns.Append("NW", DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", DataTypeEnum.adDouble, 7)

            .Columns.Append("QUP", DataTypeEnum.adDouble, 10)  '20121225 modify
            .Columns.Append("QQRAT", DataTypeEnum.adDouble, 7) '20121225 modify
            .Columns.Append("QCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("QDTE", DataTypeEnum.adDate, 10)


            .Columns.Append("MEA", DataTypeEnum.adDouble, 8)
            '20110418 add
            .Columns.Append("SASONBR", DataTypeEnum.adVarWChar, 22)   '增加者
            .Columns.Append("SDES1", DataTypeEnum.adVarWChar, 30)  '增加者
            .Columns.Append("SDES2", DataTypeEnum.adVarWChar, 30)  '增加者
            .Columns.Append("SPMARKFCTY", DataTypeEnum.adVarWChar, 30)          'add 上标工厂
            '20120715 增加LENGTH、WIDTH、HEIGHT、CSTDLR
            .Columns.Append("CSTDLR", DataTypeEnum.adVarWChar, 3)  '增加寄美金7月15           -----add 用外用内 2013/5/7
            .Columns.Append("CFTCBM", DataTypeEnum.adVarWChar, 1)  '增加尺寸单位CM or INCH
           
            .Columns.Append("LENGTH", DataTypeEnum.adDouble, 8)
          
            .Columns.Append("WIDTH", DataTypeEnum.adDouble, 8)

           
            .Columns.Append("HEIGHT", DataTypeEnum.adDouble, 8)
           
            .Columns.Append("CMINCH", DataTypeEnum.adVarWChar, 1)  '單位CM or INCH

            ' Every appended column is made nullable so that rows may leave any field empty; the
            ' loop must come after the last Columns.Append to cover them all.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            '-------

            ' add Indexes
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
        End With

        '17}==========add 欄位end.

        Cat.Tables.Append(tbl)

        ' This error code from the append is the case the code handles as TABLE1 already existing.
        ' The new definition is dropped, and the existing table is checked group by group for
        ' columns it lacks.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            FF1 = ""
            ' FF1 is a scratch flag that is reset to "" before each scan and set to "HAVE" when
            ' the marker column is found. Only the first column of a group is checked, so if
            ' SASONBR exists, SDES1 and SDES2 are assumed to exist too.
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "SASONBR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("SASONBR", DataTypeEnum.adVarWChar, 22)
                ' Setting "allow zero length" to -1, which is True in COM, lets empty strings be
                ' stored in each added text column.
                Cat.Tables("TABLE1").Columns("SASONBR").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES1", DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SDES1").Properties("Jet OLEDB:allow zero length").Value = -1
                Cat.Tables("TABLE1").Columns.Append("SDES2", DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SDES2").Properties("Jet OLEDB:allow zero length").Value = -1

            End If


            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "SPMARKFCTY" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' SPMARKFCTY forms a group of its own and is appended only when its name is
                ' missing from the column list.
                Cat.Tables("TABLE1").Columns.Append("SPMARKFCTY", DataTypeEnum.adVarWChar, 30)
                Cat.Tables("TABLE1").Columns("SPMARKFCTY").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '20120715 增加Length,Width,Height,單位, cstdlr
            FF1 = ""
            
            
            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "CSTDLR" Then
                    FF1 = "HAVE"
                End If
            Next
            ' CSTDLR and CFTCBM are appended together, and only CSTDLR is checked for, so a table
            ' that has CSTDLR gets neither column.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("CSTDLR", DataTypeEnum.adVarWChar, 3)
                Cat.Tables("TABLE1").Columns("CSTDLR").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CFTCBM", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = True

            End If


            FF1 = ""
            For i = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(i).Name = "LENGTH" Then
                    FF1 = "HAVE"
                End If
            Next
            ' LENGTH marks the dimension group: LENGTH, WIDTH, HEIGHT and CMINCH are appended
            ' together when LENGTH is absent, and none of them is appended when it is present.
            If FF1 <> "HAVE" Then
                Cat.Tables("TABLE1").Columns.Append("LENGTH", DataTypeEnum.adDouble, 8)
                Cat.Tables("TABLE1").Columns("LENGTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("WIDTH", DataTypeEnum.adDouble, 8)
                Cat.Tables("TABLE1").Columns("WIDTH").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("HEIGHT", DataTypeEnum.adDouble, 8)
                Cat.Tables("TABLE1").Columns("HEIGHT").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("TABLE1").Columns.Append("CMINCH", DataTypeEnum.adVarWChar, 1)
                Cat.Tables("TABLE1").Columns("CMINCH").Properties("Jet OLEDB:allow zero length").Value = True

            End If
            

            ' The upgrade path closes and releases the connection and catalog but does not call
            ' FirstOPenFile.
            FF1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else

            ' Any other Err value, including no error, means TABLE1 was just appended; the
            ' connection is closed and the catalog released before FirstOPenFile runs.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            ' FirstOPenFile is called only on this branch, so it runs once for each newly created
            ' TABLE1.
            FirstOPenFile()   '20121225  add  第一次開檔時有些added new columns
        End If
    End Sub

#End Region '20110706 add

#Region "CreateFctyFileForExcelOLD"
    '20130604 add
    Public Sub CreateFctyFileForExcelOLD()

        ' Follows the same steps as AdoFctyFileExcel, but for the file named by TempMfa, whose
        ' path is kept in DbsNameA. It never sets HaveMdb and never adds columns to an existing
        ' table.
        DbsNameA = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB"
        TblName = "TABLE1"

        If Trim(Dir(DbsNameA)) = "" Then
            ' The file is created with the same PSWD that the open below uses.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog()
            Cat.Create(strConn)
            Cat = Nothing

        End If


        Cat = New Catalog()
        CatConn = New ADODB.Connection()
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' As in AdoFctyFileExcel, errors are skipped so that the result of the table append can be
        ' read from Err.
        On Error Resume Next

        ' This column list matches AdoFctyFileExcel's column for column and in the same order, so
        ' both files get one layout; a change to one list needs the same change in the other.
        tbl = New Table()
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            '========
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 6)
            .Columns.Append("OURNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("NBR", DataTypeEnum.adVarWChar, 22)

            '----                            
            .Columns.Append("BRAND", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELA", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("MODELB", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YEA", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("DES1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES5", DataTypeEnum.adVarWChar, 30)
            '----end
            .Columns.Append("DES6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("DES10", DataTypeEnum.adVarWChar, 30)

            '-----------------
            .Columns.Append("PIQ", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("TPQ", DataTypeEnum.adDouble, 10) '20121225 modify   1 -> 10
            .Columns.Append("TSQ", DataTypeEnum.adDouble, 10) '20121225 modify

            .Columns.Append("UNIT", DataTypeEnum.adVarWChar, 5)
            .Columns.Append("FCTY", DataTypeEnum.adVarWChar, 8)
            .Columns.Append("HUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("HQRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("HCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("HIPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("HDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("PUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("PQRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("PCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("NOWPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("PDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("LUP", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("LQRAT", DataTypeEnum.adDouble, 7) '20121225 modify
            .Columns.Append("LCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("BSTPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("LDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("FCTYNBR", DataTypeEnum.adVarWChar, 22)
            .Columns.Append("QNTY", DataTypeEnum.adDouble, 5)
            .Columns.Append("PACK", DataTypeEnum.adDouble, 6)

            .Columns.Append("NW", DataTypeEnum.adDouble, 7)
            .Columns.Append("GW", DataTypeEnum.adDouble, 7)

            .Columns.Append("QUP", DataTypeEnum.adDouble, 10)  '20121225 modify
            .Columns.Append("QQRAT", DataTypeEnum.adDouble, 7) '20121225 modify
            .Columns.Append("QCRY", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("QPRC", DataTypeEnum.adDouble, 10) '20121225 modify
            .Columns.Append("QDTE", DataTypeEnum.adDate, 10)


            .Columns.Append("MEA", DataTypeEnum.adDouble, 8)
            '20110418 add
            .Columns.Append("SASONBR", DataTypeEnum.adVarWChar, 22)   '增加者
            .Columns.Append("SDES1", DataTypeEnum.adVarWChar, 30)  '增加者
            .Columns.Append("SDES2", DataTypeEnum.adVarWChar, 30)  '增加者
            .Columns.Append("SPMARKFCTY", DataTypeEnum.adVarWChar, 30)          'add 上标工厂
            '20120715 增加LENGTH、WIDTH、HEIGHT、CSTDLR
            .Columns.Append("CSTDLR", DataTypeEnum.adVarWChar, 3)  '增加寄美金7月15
            .Columns.Append("CFTCBM", DataTypeEnum.adVarWChar, 1)  '增加尺寸单位CM or INCH
            .Columns.Append("LENGTH", DataTypeEnum.adDouble, 8)
            .Columns.Append("WIDTH", DataTypeEnum.adDouble, 8)
            .Columns.Append("HEIGHT", DataTypeEnum.adDouble, 8)
            .Columns.Append("CMINCH", DataTypeEnum.adVarWChar, 1)  '單位CM or INCH

            Dim i As Integer
            ' All columns are made nullable after the last Columns.Append, the same as in
            ' AdoFctyFileExcel.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            '-------

            ' add Indexes
            .Indexes.Append("NBR", "NBR")
            .Indexes.Append("OURNBR", "OURNBR")
            .Indexes.Append("FCTYNBR", "FCTYNBR")
        End With

        '17}==========add 欄位end.

        Cat.Tables.Append(tbl)

        ' An existing TABLE1 is left as it is, so a file that lacks later column groups keeps
        ' lacking them after this procedure runs.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

        Else

            ' Reached when the append did not fail with that code; the connection is closed before
            ' FirstOPenFileA runs.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing

            ' FirstOPenFileA is called only when this procedure has just appended TABLE1.
            FirstOPenFileA()   '20121225  add  第一次開檔時有些added new columns
        End If

    End Sub
#End Region

End Module
