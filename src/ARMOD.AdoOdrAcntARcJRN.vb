' Makes sure a password-protected Jet database TEMPRS14.MDB exists in an ARJRN folder under
' OTemAcntDirARA and holds a table TABLE1 with the layout, columns and indexes defined here. The
' folder and an empty database are created on first use. Then a full table definition, with every
' column nullable, is built in memory and appended through ADOX over a fresh connection. If that
' append fails with one specific error number, the table already in the file is adjusted instead:
' thirty old PK/ST columns are dropped when PK01 is present, and TAXPCNT is added when it is
' absent. Any other append error is raised again to the caller after the connection is closed, and
' the routine works through variables held outside it, such as DbsName, TblName, Cat, CatConn, tbl
' and PSWD.
Partial Module ARMOD
    ''' <summary>
    ''' 建立暫存科目應收帳款檔
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AdoOdrAcntARcJRN()
        ' Dir with the Directory attribute returns an empty string when the folder is missing, so
        ' the folder is made only on first use. OTemAcntDirARA is joined to "ARJRN" with no
        ' separator, so it must already end in a backslash, or this path and the database path
        ' below point somewhere else.
        If Trim(Dir(OTemAcntDirARA & "ARJRN", FileAttribute.Directory)) = "" Then
            MkDir(OTemAcntDirARA & "ARJRN")
        End If
        ' DbsName and TblName are held outside this routine and stay set after it returns. The
        ' upgrade branch below names the table by the literal "TABLE1", which has to stay equal to
        ' TblName.
        DbsName = OTemAcntDirARA & "ARJRN\TEMPRS14.MDB" : TblName = "TABLE1"
        ' Only a missing file is created. An existing database, with whatever table it holds, is
        ' kept and reopened below with the same PSWD, so the password used at creation and at
        ' opening must agree.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Cat.Create leaves the catalog connected to the new file, so that connection is
            ' closed and the catalog dropped before the file is opened again on a separate
            ' connection.
            Cat = New ADOX.Catalog : Cat.Create(strConn) : CType(Cat.ActiveConnection, ADODB.Connection).Close() : Cat = Nothing
        End If
        Cat = New ADOX.Catalog : CatConn = New ADODB.Connection
        ' An explicit ADODB connection is opened and handed to the catalog so the cleanup steps at
        ' the end can close it directly.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        ' From here on errors do not stop the routine: each failed column or index definition in
        ' the With block is skipped silently, and the state of Err after the table append decides
        ' how the routine ends.
        Cat.ActiveConnection = CatConn : On Error Resume Next : tbl = New ADOX.Table
        With tbl
            ' The table is bound to the open catalog and named from TblName, but nothing reaches
            ' the file until Tables.Append further down.
            .ParentCatalog = Cat : .Name = TblName
            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
            .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("NETAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("DSCNT", ADOX.DataTypeEnum.adCurrency, 5)
            .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("ADVREST", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("TARAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PARAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("STAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adCurrency, 10)
            ' Three check groups follow with the same four-column layout: a 14-character number, a
            ' currency amount, a 12-character bank field and a 14-character account field.
            .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adCurrency, 6)
            .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adCurrency, 10)
            ' Four currency amounts, each followed by a 10-character remark column, then two
            ' currency totals.
            .Columns.Append("OTINA", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
            ' Thirty remark columns of 75 characters each, RMK01 through RMK30.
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
            .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1) : .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
            ' The upgrade branch gives TAXPCNT this same name, type and size when an existing
            ' table lacks it. Changing one without the other makes new and upgraded files differ.
            .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adCurrency, 7)
            '增加會計期欄位
            .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adCurrency, 10)
            .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4) : .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4) : .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
            .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDBDate, 10)
            .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)         '2013/12/03
            .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
            .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)      '2014/06/21 WATERNO 文字 8 12
            .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adInteger, 5)
            .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)      '供回寫幫補助 憑單號使用
            ' This must follow the last column append. Columns appended after this loop are not
            ' made nullable by it; the upgrade branch sets TAXPCNT nullable itself.
            For i = 0 To (.Columns.Count - 1)
                ' Plain assignment, so each column's attributes become exactly adColNullable,
                ' letting rows be written with any of these fields left empty.
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i
            ' Index columns are referred to by name, so each must match a column appended above,
            ' and a mistyped name is not reported here while errors are suppressed. None of these
            ' indexes sets Unique or PrimaryKey, so duplicate keys, such as repeated ITMREC
            ' values, are accepted.
            indx0 = New ADOX.Index : With indx0 : .Name = "ITMREC" : .Columns.Append("ITMREC", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx0)
            indx1 = New ADOX.Index : With indx1 : .Name = "PINUMBER" : .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx1)
            indx2 = New ADOX.Index : With indx2 : .Name = "PKNO" : .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx2)
            indx3 = New ADOX.Index : With indx3 : .Name = "CODE" : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx3)
            indx4 = New ADOX.Index : With indx4 : .Name = "ARDATEW" : .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx4)
            indx5 = New ADOX.Index : With indx5 : .Name = "DELDTE" : .Columns.Append("DELDTE", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx5) : '(DATE)
            indx6 = New ADOX.Index : With indx6 : .Name = "CODEPINO" : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx6)
            indx7 = New ADOX.Index : With indx7 : .Name = "ARDATEC" : .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx7)
            indx8 = New ADOX.Index : With indx8 : .Name = "UNIN" : .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx8)
            indx9 = New ADOX.Index : With indx9 : .Name = "PKNOPI" : .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx9)
            indx10 = New ADOX.Index : With indx10 : .Name = "BANKAC" : .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx10)
            '增加4碼會計的索引
            indx11 = New ADOX.Index : With indx11 : .Name = "ACCT4" : .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx11)
            ' indx4 is reused here. The ARDATEW index object was already appended to tbl, so
            ' assigning a new object to the variable leaves ARDATEW in place and adds CODEARMO as
            ' a separate index.
            indx4 = New ADOX.Index : With indx4 : .Name = "CODEARMO" : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx4)
            indx12 = New ADOX.Index : With indx12 : .Name = "ACCT4DATE" : .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 0) _
            : .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATE", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx12)

            indx13 = New ADOX.Index : With indx13 : .Name = "WATERNO" : .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0) _
            : .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx13)
            indx14 = New ADOX.Index : With indx14 : .Name = "WATERNO8" : .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 0) _
            : .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx14)
            indx15 = New ADOX.Index : With indx15 : .Name = "PKNOPIODR" : .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 0) _
            : .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 0) : .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 0) : End With : .Indexes.Append(indx15)
        End With
        ' Clearing first makes Err after the append reflect only the append, not an error
        ' swallowed while the columns and indexes were being defined.
        Err.Clear()
        ' This call writes the table, its columns and its indexes into the database. The number it
        ' leaves in Err selects one of three endings: zero for success, the upgrade code for
        ' adjusting the existing TABLE1, or any other number, which is raised again.
        Cat.Tables.Append(tbl)
        ' Err still holds the error from the append, because Resume Next does not clear it. Only
        ' this code takes the upgrade path. Any other failure skips it and goes straight to the
        ' shared cleanup, leaving the file unchanged, and is raised again after it.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is discarded, and from here the existing table is edited
            ' through Cat.Tables("TABLE1"). Only the PK/ST columns and TAXPCNT are touched, so
            ' other columns or indexes defined above that an existing table lacks are not added on
            ' this path.
            tbl = Nothing : AA1 = ""
            ' AA1 works as a text flag and becomes "HAVE" if any column is named PK01. Only PK01
            ' is looked for, and its presence is taken as the sign that the whole old group is
            ' there.
            For iiii = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(iiii).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next iiii
            If AA1 = "HAVE" Then
                ' Errors stay suppressed, so any of the thirty deletes (PK01–PK20 and ST01–ST10)
                ' that fails, for example because that column is already gone, is skipped and the
                ' rest still run.
                On Error Resume Next : Cat.Tables("TABLE1").Columns.Delete("PK01") : Cat.Tables("TABLE1").Columns.Delete("PK02") : Cat.Tables("TABLE1").Columns.Delete("PK03") : Cat.Tables("TABLE1").Columns.Delete("PK04") : Cat.Tables("TABLE1").Columns.Delete("PK05")
                Cat.Tables("TABLE1").Columns.Delete("PK06") : Cat.Tables("TABLE1").Columns.Delete("PK07") : Cat.Tables("TABLE1").Columns.Delete("PK08") : Cat.Tables("TABLE1").Columns.Delete("PK09") : Cat.Tables("TABLE1").Columns.Delete("PK10")
                Cat.Tables("TABLE1").Columns.Delete("PK11") : Cat.Tables("TABLE1").Columns.Delete("PK12") : Cat.Tables("TABLE1").Columns.Delete("PK13") : Cat.Tables("TABLE1").Columns.Delete("PK14") : Cat.Tables("TABLE1").Columns.Delete("PK15")
                Cat.Tables("TABLE1").Columns.Delete("PK16") : Cat.Tables("TABLE1").Columns.Delete("PK17") : Cat.Tables("TABLE1").Columns.Delete("PK18") : Cat.Tables("TABLE1").Columns.Delete("PK19") : Cat.Tables("TABLE1").Columns.Delete("PK20")
                Cat.Tables("TABLE1").Columns.Delete("ST01") : Cat.Tables("TABLE1").Columns.Delete("ST02") : Cat.Tables("TABLE1").Columns.Delete("ST03") : Cat.Tables("TABLE1").Columns.Delete("ST04") : Cat.Tables("TABLE1").Columns.Delete("ST05")
                Cat.Tables("TABLE1").Columns.Delete("ST06") : Cat.Tables("TABLE1").Columns.Delete("ST07") : Cat.Tables("TABLE1").Columns.Delete("ST08") : Cat.Tables("TABLE1").Columns.Delete("ST09") : Cat.Tables("TABLE1").Columns.Delete("ST10")
            End If : AA1 = ""
            ' AA1 was cleared just before this scan. Without that, a "HAVE" left by the PK01 check
            ' would make the code treat TAXPCNT as present and skip adding it.
            For iiii = 0 To Cat.Tables("TABLE1").Columns.Count - 1
                If Cat.Tables("TABLE1").Columns(iiii).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next iiii
            If AA1 <> "HAVE" Then 'TAXPCNT
                ' The column is built on its own because this table never went through the
                ' nullable loop above. Its type and size match the main layout's TAXPCNT, so an
                ' upgraded table ends up with the same column as a new one.
                Dim colTax As New ADOX.Column : colTax.Name = "TAXPCNT" : colTax.Type = ADOX.DataTypeEnum.adCurrency : colTax.DefinedSize = 7 : colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Cat.Tables("TABLE1").Columns.Append(colTax)
                ' The Jet-specific property is set through the column as it now exists in the
                ' catalog's table, not through colTax, and a failure here is suppressed like the
                ' others.
                Cat.Tables("TABLE1").Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = True
            End If : AA1 = ""
            ' The upgrade path closes the connection and exits before the re-raise below, so it
            ' returns to the caller normally whatever happened during the column changes.
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing : Exit Sub
        End If
        ' The number and description are copied before cleanup because Close also runs under
        ' Resume Next, and a failure there would replace what Err holds from the append.
        Dim AppendErrNo As Integer = Err.Number
        Dim AppendErrDesc As String = Err.Description
        ' This cleanup runs whether the append succeeded or failed with a non-upgrade error, so
        ' the database file is not left open by this routine on either path.
        tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        If AppendErrNo <> 0 Then
            ' Resume Next is still active here. Without switching it off, the Raise on the next
            ' line would itself be swallowed and the caller would never see the error.
            On Error GoTo 0
            ' The caller receives the original number and description. For example, an append that
            ' fails with any nonzero number other than the upgrade code returns, after cleanup,
            ' with that same number, while zero means the table was created and nothing is raised.
            Err.Raise(AppendErrNo, , AppendErrDesc)
        End If
    End Sub
End Module
