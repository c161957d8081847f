' Makes sure the password-protected Jet file AAPBALL.MDB and its table TABLE1 exist with the
' column and index layout built below, creating the file on first use. The table is defined in
' memory through ADOX and written to the catalog in one append. When that append fails with the
' table-exists code, the existing table is upgraded in place instead. The routine works through
' module-level variables (DbsName, TblName, Cat, CatConn, tbl, the indx variables and AA1), so any
' other code holding those same variables finds them replaced. Both closing branches close CatConn
' and set Cat to Nothing.
Imports ADOX
Partial Module APMOD
    Public Sub AdoOdrAcntAPBALL()
        Dim i, j As Double
        '汎用
        Dim rtnstr As String                                            '傳回值
        '硬碟 
        Dim fs As Object

        '目錄不存在
        If Trim(Dir(OTemAcntDirAPA & "ACCOUNT", vbDirectory)) = "" Then
            MkDir(OTemAcntDirAPA & "ACCOUNT")
        End If

        ' DbsName and TblName are module-level, so they stay set after this routine returns.
        DbsName = OTemAcntDirAPA & "AAPBALL.MDB"
        TblName = "TABLE1"

        '檔案不存在
        If Trim(Dir(DbsName)) = "" Then
            ' This runs only when the file is missing. ADOX Create builds an empty Jet 4.0 file
            ' protected with the database password PSWD, and strConn is assigned only on this
            ' path.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            ' Create leaves the catalog holding an open connection to the new file. Closing it
            ' lets the file be reopened below through CatConn, the single connection the rest of
            ' the routine uses.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        ' This runs on every call, whether or not the file was just created. The catalog is bound
        ' to a separately opened ADODB connection so the routine can close CatConn itself at the
        ' end.
        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.Connection
        With CatConn
            .Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                  "data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        End With
        Cat.ActiveConnection = CatConn

        ' From here on no error stops the routine, and each failure only leaves its code in Err.
        ' That is why Err is cleared just before the table append, and why each upgrade deletion
        ' below can fail on its own without stopping the rest.
        On Error Resume Next

        ' The full current layout of TABLE1 is built on a detached table object, and nothing
        ' reaches the file until Cat.Tables.Append. When TABLE1 already exists this definition is
        ' discarded, so a column or index added here reaches older files only through an explicit
        ' step in the upgrade branch, like the TAXPCNT one.
        tbl = New ADOX.TableClass
        With tbl
            tbl.ParentCatalog = Cat
            tbl.Name = TblName
            ' For adVarWChar columns the third argument is the maximum length in characters, so
            ' CODE takes up to 14 characters and each RMK column up to 75.
            tbl.Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            tbl.Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            tbl.Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
            '進項稅額
            tbl.Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            tbl.Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)

            tbl.Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
            tbl.Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            tbl.Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            tbl.Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            tbl.Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            tbl.Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)
            '2007/3/16 新增欄位
            tbl.Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            tbl.Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            tbl.Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            tbl.Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            tbl.Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)

            tbl.Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
            tbl.Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
            '冷藏單選卡片
            tbl.Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            '預設稅率
            tbl.Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
            tbl.Columns.Append("CDLR", ADOX.DataTypeEnum.adVarWChar, 3)
            tbl.Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 14)
            tbl.Columns.Append("TAXMARK", ADOX.DataTypeEnum.adVarWChar, 1)
            tbl.Columns.Append("ODRLANG", ADOX.DataTypeEnum.adVarWChar, 2)
            tbl.Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            '對帳用欄位
            tbl.Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
            tbl.Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            tbl.Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
            tbl.Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            tbl.Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)
            tbl.Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)
            tbl.Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            tbl.Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
            tbl.Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)
            tbl.Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)
            ' The loop runs after all appends so it reaches every column; with all 116 appends
            ' above succeeding, i goes from 0 to 115. Assigning Attributes replaces any earlier
            ' value and leaves each column nullable, so a row can be inserted without filling
            ' every field.
            For i = 0 To tbl.Columns.Count - 1
                tbl.Columns(i).Attributes =
                    ADOX.ColumnAttributesEnum.adColNullable

            Next i
            ' Each index refers to table columns by name, and none sets Unique or PrimaryKey, so
            ' rows may share values such as the same ITMREC. Multi-column indexes take their key
            ' columns in the order they are appended.
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx0)

            indx1 = New ADOX.IndexClass
            With indx1

                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx1)

            indx2 = New ADOX.IndexClass
            With indx2

                .Name = "PKNO"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx2)

            indx3 = New ADOX.IndexClass
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New ADOX.IndexClass
            With indx4
                .Name = "ARDATEW"
                ' ARDATEW keys on ARDATE first and then WATERNO, ordering rows by date and, within
                ' one date, by WATERNO.
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)


            indx5 = New ADOX.IndexClass
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx5)


            indx6 = New ADOX.IndexClass
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx6)

            indx7 = New ADOX.IndexClass
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx7)

            indx8 = New ADOX.IndexClass
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx8)

            indx9 = New ADOX.IndexClass
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx9)
            indx10 = New ADOX.IndexClass
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx10)
            indx11 = New ADOX.IndexClass
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx11)

            ' indx4 is reused for CODEARMO. ARDATEW was already appended to tbl.Indexes above, so
            ' reassigning the variable does not remove it, which gives 18 index appends in all.
            indx4 = New ADOX.IndexClass
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx4)

            indx12 = New ADOX.IndexClass
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx12)
            indx13 = New ADOX.IndexClass
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx13)
            indx14 = New ADOX.IndexClass
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tbl.Indexes.Append(indx14)
            indx15 = New ADOX.IndexClass
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx15)
            indx16 = New ADOX.IndexClass
            With indx16
                .Name = "CODEPKNOPIODR"
                .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0)

            End With
            tbl.Indexes.Append(indx16)
        End With

        '建立 
        Err.Clear()
        ' This single step writes the new table, its 116 columns and 18 indexes into the file.
        ' Because Err was cleared just before, Err.Number afterwards reflects this append alone.
        Cat.Tables.Append(tbl)
        ' This branch treats this error code from Cat.Tables.Append as meaning TABLE1 already
        ' exists, and only then upgrades the existing table. Any other code, or no error, goes to
        ' the Else branch, which releases the catalog and connection and raises any other error
        ' again.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is dropped here. The stored TABLE1 keeps its own columns
            ' and indexes, changed only by the steps that follow.
            tbl = Nothing
            '只要出現PK01欄位時，才將PK01~PK20和ST01~ST10欄位刪掉
            AA1 = ""
            ' The loop scans every column name of the stored table, and AA1 becomes "HAVE" if any
            ' of them is PK01. PK01 alone decides whether all 30 legacy columns are dropped, and
            ' once they are gone later runs find no PK01 and skip the deletions.
            For j = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                '依欄位名稱判斷
                If Cat.Tables("TABLE1").Columns.Item(j).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 = "HAVE" Then
                ' Under On Error Resume Next, a missing column among PK02 to ST10 makes only that
                ' Delete fail, and the remaining deletions still run.
                Cat.Tables("TABLE1").Columns.Delete("PK01")
                Cat.Tables("TABLE1").Columns.Delete("PK02")
                Cat.Tables("TABLE1").Columns.Delete("PK03")
                Cat.Tables("TABLE1").Columns.Delete("PK04")
                Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06")
                Cat.Tables("TABLE1").Columns.Delete("PK07")
                Cat.Tables("TABLE1").Columns.Delete("PK08")
                Cat.Tables("TABLE1").Columns.Delete("PK09")
                Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11")
                Cat.Tables("TABLE1").Columns.Delete("PK12")
                Cat.Tables("TABLE1").Columns.Delete("PK13")
                Cat.Tables("TABLE1").Columns.Delete("PK14")
                Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16")
                Cat.Tables("TABLE1").Columns.Delete("PK17")
                Cat.Tables("TABLE1").Columns.Delete("PK18")
                Cat.Tables("TABLE1").Columns.Delete("PK19")
                Cat.Tables("TABLE1").Columns.Delete("PK20")

                Cat.Tables("TABLE1").Columns.Delete("ST01")
                Cat.Tables("TABLE1").Columns.Delete("ST02")
                Cat.Tables("TABLE1").Columns.Delete("ST03")
                Cat.Tables("TABLE1").Columns.Delete("ST04")
                Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06")
                Cat.Tables("TABLE1").Columns.Delete("ST07")
                Cat.Tables("TABLE1").Columns.Delete("ST08")
                Cat.Tables("TABLE1").Columns.Delete("ST09")
                Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If

            ' AA1 is reset so the TAXPCNT scan starts from an empty flag rather than carrying over
            ' the PK01 result.
            AA1 = ""

            '如果有TAXPCNT的欄位名稱存在，就不再進行處理。
            For j = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                '依欄位名稱判斷
                If Cat.Tables("TABLE1").Columns.Item(j).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            ' Only a table without TAXPCNT gets the column, so repeated runs add it once.
            If AA1 <> "HAVE" Then
                '2010/3/31 追加欄位給時點任務TAXPCNT
                Dim colTax As New ADOX.Column
                ' A standalone Column object is filled in and appended to the stored table through
                ' the catalog, because the discarded tbl definition no longer plays any part on
                ' this path.
                colTax.Name = "TAXPCNT"
                colTax.Type = ADOX.DataTypeEnum.adDouble
                colTax.DefinedSize = 7
                ' The column is made nullable so rows already in the table can be left with no
                ' value in it.
                colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The provider property is reached through the column as it now sits in the
                ' catalog's table, so it can only be set after the Append above.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If

            AA1 = ""
            ' Closing CatConn and setting Cat to Nothing ends this routine's use of the file, and
            ' the module-level variables are left as Nothing.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else

            ' Err is copied before the cleanup because Close and the releases run under On Error
            ' Resume Next and could overwrite it. When there was no error, AppendErrNo is 0 and
            ' the routine simply returns.
            Dim AppendErrNo As Integer = Err.Number
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            If AppendErrNo <> 0 Then
                ' Error trapping is switched off first so the raised append error reaches the
                ' caller instead of being absorbed by Resume Next.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If

    End Sub
End Module
