' Creates, on demand, two password-protected Jet databases and the one table each needs, using
' ADOX to define columns and indexes over an ADODB connection. Both procedures follow the same
' order: create the MDB file if Dir finds none, open a connection with PSWD, build a table
' definition, append it to the catalog, then close and release the catalog, connection and table.
' Errors are suppressed with On Error Resume Next, and the error number left by Tables.Append
' decides what happens next: zero means a new table and leads to FirstOPenFile. All working state
' lives in module-wide variables (DbsName, TblName, strConn, Cat, CatConn, tbl, indx0, indx1,
' FF1), so after a call they hold the values of whichever procedure ran last.
Imports ADODB
Imports ADOX

Partial Module ExpTableStru

    ' 客戶讀入庫存信息檔 CMBRCRD
    Sub AdoCmbRcFile()
        ' DbsName and TblName are module-wide and are overwritten by each procedure here; the
        ' table name is repeated as a literal further down, so a rename must change both places.
        DbsName = PkDir & "CMBRCRD.MDB"
        TblName = "CMBRCRD"

        ' Dir returns no name when the file is absent, so the database is created only on first
        ' use; an existing file is opened as is and never recreated.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
                      ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            ' Create leaves the catalog connected to the new file; that connection is closed here
            ' so that only CatConn, opened below, holds the database.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                     ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on every runtime error is skipped silently. Errors raised while building
        ' columns or indexes are wiped by the Err.Clear before Tables.Append, so only the append's
        ' own result is tested.
        On Error Resume Next
        ' The table is built in memory and written to the file only by Tables.Append. Its layout
        ' is ITMREC followed by 30 numbered slots of three columns each (PInn 14 wide, DPTnn 2,
        ' BTHnn 2), giving 1 + 30 × 3 = 91 columns.
        tbl = New TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT01", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH01", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI02", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT02", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH02", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI03", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT03", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH03", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI04", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT04", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH04", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI05", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT05", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH05", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI06", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT06", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH06", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI07", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT07", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH07", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI08", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT08", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH08", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI09", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT09", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH09", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI10", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼

            .Columns.Append("DPT10", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH10", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI11", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT11", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH11", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI12", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT12", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH12", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI13", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT13", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH13", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI14", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT14", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH14", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI15", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT15", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH15", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI16", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT16", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH16", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI17", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT17", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH17", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI18", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT18", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH18", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI19", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT19", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH19", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI20", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT20", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH20", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI21", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT21", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH21", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI22", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT22", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH22", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI23", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT23", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH23", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI24", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT24", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH24", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI25", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT25", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH25", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI26", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT26", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH26", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI27", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT27", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH27", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI28", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT28", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH28", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI29", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT29", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH29", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
            .Columns.Append("PI30", ADOX.DataTypeEnum.adVarWChar, 14)  ' 產品條碼
            .Columns.Append("DPT30", ADOX.DataTypeEnum.adVarWChar, 2)  ' 批號-部門號
            .Columns.Append("BTH30", ADOX.DataTypeEnum.adVarWChar, 2)  ' 內箱數
        End With
        ' Walks every column by position (0 to 90 for the 91 columns above) and marks it nullable,
        ' so a row can leave any of the 30 slots empty.
        For I As Double = 0 To tbl.Columns.Count - 1
            tbl.Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
        Next
        ' Compound index over the first slot only (PI01 with BTH01); slots 02 to 30 are not
        ' indexed. Its name, PINOBTH, also serves as the marker that the repair branch below looks
        ' for.
        indx0 = New ADOX.Index
        With indx0
            .Name = "PINOBTH"
            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Append("BTH01", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx0)

        ' Single-column index on ITMREC, carrying the same name as the column.
        indx1 = New ADOX.Index
        With indx1
            .Name = "ITMREC"
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        tbl.Indexes.Append(indx1)

        With Cat
            Err.Clear()
            ' Appending the table also creates the two indexes attached to it, in one step.
            .Tables.Append(tbl)
            ' Error code -2147217857 is taken as "table already exists": the table is kept as it
            ' is and only a missing index is added. Any other error closes the connection without
            ' opening files; only 0 counts as a new table and leads to FirstOPenFile.
            If Err.Number = -2147217857 Then
                ' The table already exists, so the in-memory definition is dropped and the stored
                ' columns stay untouched; column changes made above never reach an existing file,
                ' and only the indexes are checked.
                tbl = Nothing
                ' FF1 is a shared string used as a found flag. It is reset before the scan and
                ' again after it, so no stale "HAVE" can leak into later code.
                FF1 = ""
                With Cat
                    ' Scans the existing table's indexes by position and sets the flag if any
                    ' index is named PINOBTH. The literal "CMBRCRD" must match TblName.
                    For I As Double = 0 To .Tables.Item("CMBRCRD").Indexes.Count - 1
                        If .Tables.Item("CMBRCRD").Indexes.Item(I).Name = "PINOBTH" Then FF1 = "HAVE"
                    Next
                    ' Only the presence of PINOBTH decides the repair. If it is missing, both
                    ' indexes are appended. For example, if a table already has ITMREC but not
                    ' PINOBTH, PINOBTH is added and the second append fails with an error that On
                    ' Error Resume Next swallows.
                    If FF1 <> "HAVE" Then
                        indx0 = New ADOX.Index
                        With indx0
                            .Name = "PINOBTH"
                            .Columns.Append("PI01", ADOX.DataTypeEnum.adVarWChar, 0)
                            .Columns.Append("BTH01", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        .Tables.Item("CMBRCRD").Indexes.Append(indx0)

                        indx1 = New ADOX.Index
                        With indx1
                            .Name = "ITMREC"
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
                        End With
                        .Tables.Item("CMBRCRD").Indexes.Append(indx1)
                    End If
                    FF1 = ""
                End With
                ' In this branch FirstOPenFile is not called; the catalog objects are released and
                ' the procedure ends.
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Else
                ' Reached both for a new table and for any error other than the "exists" code. The
                ' objects are released first, and the error number is then read to choose whether
                ' to continue.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                ' 開啟各類資料表，並設定索引的綁定；
                If Err.Number = 0 Then FirstOPenFile()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as AdoCmbRcFile, for CSXLSRCD.MDB under OperDir, with a flat table of 56 text
    ''' and integer columns and no index repair for a table that already exists.
    ''' </summary>
    Sub XlsToPiQtRcd()
        ' This overwrites the module-wide DbsName and TblName that AdoCmbRcFile also uses.
        DbsName = OperDir & "CSXLSRCD.MDB"
        TblName = "CSXLSRCD"
        '------------------------------檔掃描
        If Trim(Dir(DbsName)) = "" Then
            ' Runs only when Dir finds no file, creating an empty password-protected database that
            ' is then reopened through CatConn below.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
                      ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                     ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' As above, errors are ignored from here, and only Err.Number after Tables.Append is acted
        ' on; earlier errors are cleared by Err.Clear.
        On Error Resume Next
        tbl = New TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' FLDA to FLDZ and TEXTA to TEXTZ give 52 columns, all variable-length text 16 wide.
            ' Even the fields commented as quantities, prices and decimal places are stored as
            ' text, so any numeric conversion is up to the code that reads them.
            .Columns.Append("FLDA", ADOX.DataTypeEnum.adVarWChar, 16)   ' 公司資料 
            .Columns.Append("FLDB", ADOX.DataTypeEnum.adVarWChar, 16)   ' 分店資料 
            .Columns.Append("FLDC", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDD", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDE", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDF", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDG", ADOX.DataTypeEnum.adVarWChar, 16)   ' 產品描述
            .Columns.Append("FLDH", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDI", ADOX.DataTypeEnum.adVarWChar, 16)   ' 單    位
            .Columns.Append("FLDJ", ADOX.DataTypeEnum.adVarWChar, 16)   ' 庫房數量 
            .Columns.Append("FLDK", ADOX.DataTypeEnum.adVarWChar, 16)   ' 訂單數量 
            .Columns.Append("FLDL", ADOX.DataTypeEnum.adVarWChar, 16)   ' 交易價格 
            .Columns.Append("FLDM", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDN", ADOX.DataTypeEnum.adVarWChar, 16)   ' 產品條碼   
            .Columns.Append("FLDO", ADOX.DataTypeEnum.adVarWChar, 16)   ' 促銷類別 
            .Columns.Append("FLDP", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDQ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDR", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDS", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDT", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDU", ADOX.DataTypeEnum.adVarWChar, 16)   ' 庫存數量 
            .Columns.Append("FLDV", ADOX.DataTypeEnum.adVarWChar, 16)   ' 單位換算 
            .Columns.Append("FLDW", ADOX.DataTypeEnum.adVarWChar, 16)   ' 大包裝條碼 
            .Columns.Append("FLDX", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDY", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("FLDZ", ADOX.DataTypeEnum.adVarWChar, 16)   ' 小數位   
            .Columns.Append("TEXTA", ADOX.DataTypeEnum.adVarWChar, 16)  ' 交易券序號 
            .Columns.Append("TEXTB", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTC", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTD", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTE", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTF", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTG", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTH", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTI", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTJ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTK", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTL", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTM", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTN", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTP", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTQ", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTR", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTS", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTT", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTU", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTV", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTW", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTX", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTY", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("TEXTZ", ADOX.DataTypeEnum.adVarWChar, 16)  '   小數值
            ' Four bookkeeping columns follow the 52 text fields: three integers (ITMREC, FLDROW,
            ' TFRROW) and CSTMFCTY as 14-wide text, for 56 columns in all.
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5) ' 本行在記錄中行次
            .Columns.Append("CSTMFCTY", ADOX.DataTypeEnum.adVarWChar, 14) ' 客戶在工廠統一編號
            .Columns.Append("FLDROW", ADOX.DataTypeEnum.adInteger, 5) ' 讀XLS檔行次
            .Columns.Append("TFRROW", ADOX.DataTypeEnum.adInteger, 5) ' 已轉行次
        End With
        ' Marks all 56 columns nullable, so rows may leave any field empty.
        For I As Double = 0 To tbl.Columns.Count - 1
            tbl.Columns.Item(I).Attributes = ADOX.ColumnAttributesEnum.adColNullable
        Next
        ' Shorthand overload: creates a single-column index named CSTMFCTY over the CSTMFCTY
        ' column.
        tbl.Indexes.Append("CSTMFCTY", "CSTMFCTY")
        With Cat
            Err.Clear()
            .Tables.Append(tbl)
            ' Any nonzero result, including a table that already exists, lands here. Unlike
            ' AdoCmbRcFile, there is no index check, and FirstOPenFile is not called.
            If Err.Number <> 0 Then
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
            Else
                ' Only a clean append reaches this branch. The catalog objects are released before
                ' FirstOPenFile runs.
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                ' 開啟各類資料表，並設定索引的綁定；
                FirstOPenFile()
            End If
        End With
    End Sub

End Module
