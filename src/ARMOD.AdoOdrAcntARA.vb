' Makes sure an ACCOUNT subfolder and a password-protected Jet database ARGROUP.MDB exist under
' OTemAcntDirARA, then makes sure the database's TABLE1 has the expected layout. If the database
' file is missing, it is created empty first, and a fresh catalog connection is then opened on it.
' A full table definition with columns and indexes is built and appended. One specific error from
' that append sends control into an in-place upgrade of the stored TABLE1: it drops the PK and ST
' columns and adds TAXPCNT when absent. Any other append error is raised again to the caller after
' the connection is closed. The routine works through module-level variables (DbsName, TblName,
' strConn, Cat, CatConn, tbl, the indx variables, AA1), which it sets and then releases.
Imports ADOX
Imports JRO
Imports System.IO
Imports ADODB
Imports System.Data.SqlClient

Partial Module ARMOD

Public Sub AdoOdrAcntARA()
Dim i As Double
' Dir returns an empty string when the folder is absent. OTemAcntDirARA must end in a path
' separator, because names are concatenated to it directly. MkDir creates only the last level, so
' the parent folder must already exist.
If Trim(Dir(OTemAcntDirARA & "ACCOUNT", vbDirectory)) = "" Then
    MkDir(OTemAcntDirARA & "ACCOUNT")
End If
' DbsName and TblName are module-level, so callers that run after this routine see these values.
DbsName = OTemAcntDirARA & "ARGROUP.MDB"
TblName = "TABLE1"
' The database is created only when the file is absent, so an existing file and its data are kept.
If Trim(Dir(DbsName, vbNormal)) = "" Then
    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
    Cat = New ADOX.Catalog
    ' Create writes a new empty .mdb protected by PSWD. The same password is needed on every later
    ' open.
    Call Cat.Create(strConn)
    ' The connection that Create opened is closed so the file is released before it is opened
    ' again below.
    CType(Cat.ActiveConnection, ADODB.Connection).Close()
    Cat = Nothing
End If
Cat = New ADOX.Catalog
' A separate ADODB connection is kept in CatConn so the routine can close it itself at the end of
' either branch.
CatConn = New ADODB.Connection
CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName _
          & ";Jet OLEDB:Database Password=" & PSWD & ";")
Cat.ActiveConnection = CatConn
' From here on, errors do not stop the routine. Failures while defining columns or indexes are
' passed over silently, and only the error state right after the append is examined.
On Error Resume Next
tbl = New ADOX.Table
With tbl
    .ParentCatalog = Cat
    .Name = TblName
    ' For adVarWChar columns, the third argument is the maximum character length. For example,
    ' CODE can hold up to 14 characters and the RMK columns up to 75.
    .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 5)
    .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 8)
    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
    .Columns.Append("PKODR", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("SENDDATE", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("ODRAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("NETAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("DSCNT", ADOX.DataTypeEnum.adDouble, 5)
    .Columns.Append("DSCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("ADVAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("ADVUSED", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("ADVREST", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("TARAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("TSHAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PARAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PSHAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("STAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("NDSHAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PDCNTAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("NOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("CHKNBA", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("CHKAMA", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("CHKBNA", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("CHKACNA", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("CHKNBR", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("CHKAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("CHKBNK", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("CHKACNT", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("CHKNB2", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("CHKAM2", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("CHKBN2", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("CHKACN2", ADOX.DataTypeEnum.adVarWChar, 14)
    .Columns.Append("PPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("JPAIDAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PNOPAYAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("TINVAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("TTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("UNINVNBR", ADOX.DataTypeEnum.adVarWChar, 15)
    .Columns.Append("UNINVAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("UNPCNT", ADOX.DataTypeEnum.adDouble, 6)
    .Columns.Append("UNTAXAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("UNNETAMT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("OTINA", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("INARMK", ADOX.DataTypeEnum.adVarWChar, 10)
    .Columns.Append("OTINB", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("INBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
    .Columns.Append("OTOUTA", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("OUTARMK", ADOX.DataTypeEnum.adVarWChar, 10)
    .Columns.Append("OTOUTB", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("OUTBRMK", ADOX.DataTypeEnum.adVarWChar, 10)
    .Columns.Append("TOTIN", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("TOTOUT", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("PAIDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
    .Columns.Append("TFRMRK", ADOX.DataTypeEnum.adVarWChar, 2)
    .Columns.Append("SENDMRK", ADOX.DataTypeEnum.adVarWChar, 2)
    .Columns.Append("RCVMRK", ADOX.DataTypeEnum.adVarWChar, 2)
    .Columns.Append("BATCH", ADOX.DataTypeEnum.adVarWChar, 2)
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
    .Columns.Append("CHOS1", ADOX.DataTypeEnum.adVarWChar, 1)
    .Columns.Append("CHOS2", ADOX.DataTypeEnum.adVarWChar, 1)
    .Columns.Append("TAXPCNT", ADOX.DataTypeEnum.adDouble, 7)
    .Columns.Append("ACCT4", ADOX.DataTypeEnum.adVarWChar, 4)
    .Columns.Append("UNINVAMTAR", ADOX.DataTypeEnum.adDouble, 10)
    .Columns.Append("UNINVAMTARFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
    .Columns.Append("UNINVAMTARNO", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("ARDATE", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("ARDATEPOSI", ADOX.DataTypeEnum.adVarWChar, 4)
    .Columns.Append("ARDATEPOSINO", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("ARDATEPOSILI", ADOX.DataTypeEnum.adVarWChar, 4)
    .Columns.Append("ARDATEP", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("ARDATEA", ADOX.DataTypeEnum.adDate, 10)
    .Columns.Append("NRNO", ADOX.DataTypeEnum.adVarWChar, 20)
    .Columns.Append("BANKAC", ADOX.DataTypeEnum.adVarWChar, 20)
'---- 04/11/28
    .Columns.Append("WATERFOUR", ADOX.DataTypeEnum.adVarWChar, 4)
    .Columns.Append("WATERNO", ADOX.DataTypeEnum.adVarWChar, 12)
    .Columns.Append("WATERITMREC", ADOX.DataTypeEnum.adDouble, 5)
'---- 05/03/26
    .Columns.Append("WATERNO8", ADOX.DataTypeEnum.adVarWChar, 8)
    ' Runs after every column has been appended and before the table reaches the catalog. It
    ' overwrites each column's attributes so that all columns accept nulls.
    For i = 0 To tbl.Columns.Count - 1
    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
    Next

    ' The indexes are not marked unique or primary, so duplicate key values are allowed. Each
    ' column an index names must match one appended above.
    indx0 = New ADOX.Index
    indx0.Name = "ITMREC"
    indx0.Columns.Append("ITMREC")
    tbl.Indexes.Append(indx0)

    indx1 = New ADOX.Index
    indx1.Name = "PINUMBER"
    indx1.Columns.Append("PINUMBER")
    tbl.Indexes.Append(indx1)

    indx2 = New ADOX.Index
    indx2.Name = "PKNO"
    indx2.Columns.Append("PKNO")
    tbl.Indexes.Append(indx2)

    indx3 = New ADOX.Index
    indx3.Name = "CODE"
    indx3.Columns.Append("CODE")
    tbl.Indexes.Append(indx3)

    ' ARDATEW is a compound index over ARDATE then WATERNO. Lookups can use it for a date alone or
    ' for a date plus WATERNO.
    indx4 = New ADOX.Index
    indx4.Name = "ARDATEW"
    indx4.Columns.Append("ARDATE")
    indx4.Columns.Append("WATERNO")
    tbl.Indexes.Append(indx4)

    indx5 = New ADOX.Index
    indx5.Name = "DELDTE"
    indx5.Columns.Append("DELDTE")
    tbl.Indexes.Append(indx5)

    indx6 = New ADOX.Index
    indx6.Name = "CODEPINO"
    indx6.Columns.Append("CODE")
    indx6.Columns.Append("PINUMBER")
    tbl.Indexes.Append(indx6)

    indx7 = New ADOX.Index
    indx7.Name = "ARDATEC"
    indx7.Columns.Append("ARDATE")
    indx7.Columns.Append("ARDATEPOSI")
    indx7.Columns.Append("CODE")
    tbl.Indexes.Append(indx7)

    indx8 = New ADOX.Index
    indx8.Name = "UNIN"
    indx8.Columns.Append("UNINVAMTARNO")
    indx8.Columns.Append("ARDATEPOSINO")
    tbl.Indexes.Append(indx8)

    indx9 = New ADOX.Index
    indx9.Name = "PKNOPI"
    indx9.Columns.Append("PKNO")
    indx9.Columns.Append("PINUMBER")
    tbl.Indexes.Append(indx9)

    indx10 = New ADOX.Index
    indx10.Name = "BANKAC"
    indx10.Columns.Append("BANKAC")
    indx10.Columns.Append("ARDATEPOSINO")
    tbl.Indexes.Append(indx10)

    indx11 = New ADOX.Index
    indx11.Name = "ACCT4"
    indx11.Columns.Append("ACCT4")
    indx11.Columns.Append("CODE")
    indx11.Columns.Append("ARDATEPOSINO")
    indx11.Columns.Append("ARDATEPOSILI")
    tbl.Indexes.Append(indx11)

    ' Reassigning indx4 does not affect ARDATEW, because that index object was already appended to
    ' the table. This new object becomes the separate CODEARMO index.
    indx4 = New ADOX.Index
    indx4.Name = "CODEARMO"
    indx4.Columns.Append("CODE")
    indx4.Columns.Append("ARDATEPOSINO")
    indx4.Columns.Append("ARDATEPOSILI")
    tbl.Indexes.Append(indx4)

    indx12 = New ADOX.Index
    indx12.Name = "ACCT4DATE"
    indx12.Columns.Append("ACCT4")
    indx12.Columns.Append("CODE")
    indx12.Columns.Append("ARDATE")
    indx12.Columns.Append("ARDATEPOSILI")
    tbl.Indexes.Append(indx12)

    indx13 = New ADOX.Index
    indx13.Name = "WATERNO"
    indx13.Columns.Append("WATERNO")
    indx13.Columns.Append("WATERITMREC")
    tbl.Indexes.Append(indx13)
'---- 05/03/26
    indx14 = New ADOX.Index
    indx14.Name = "WATERNO8"
    indx14.Columns.Append("WATERNO8")
    indx14.Columns.Append("WATERNO")
    indx14.Columns.Append("WATERITMREC")
    tbl.Indexes.Append(indx14)

    indx15 = New ADOX.Index
    indx15.Name = "PKNOPIODR"
    indx15.Columns.Append("PKNO")
    indx15.Columns.Append("PINUMBER")
    indx15.Columns.Append("PKODR")
    tbl.Indexes.Append(indx15)

End With
' Clears any error left over from defining columns and indexes, so that Err after the append
' reflects the append alone.
Err.Clear()
Cat.Tables.Append(tbl)
' The upgrade branch runs only for this error code from the append. A successful append, or any
' other error, goes to the Else branch, which closes the connection and raises that other error
' again.
If Err.Number = -2147217857 Then
    '填入信息
    tbl = Nothing
    ' AA1 serves as a text flag: it is set to HAVE when the scan finds a column named PK01.
    AA1 = ""
    For i = 0 To Cat.Tables("TABLE1").columns.Count - 1
    If Cat.Tables("TABLE1").columns(i).Name = "PK01" Then
        AA1 = "HAVE"
    Else
    End If
    Next
    ' Only the presence of PK01 decides whether all twenty PK and ten ST columns are dropped. If
    ' any of the others is absent, its delete error is passed over under Resume Next.
    If AA1 = "HAVE" Then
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

    ' The same scan is repeated for TAXPCNT, so the column is added only to tables that lack it.
    ' Running the routine again therefore adds no duplicate.
    AA1 = ""
    For i = 0 To Cat.Tables("TABLE1").columns.Count - 1
    If Cat.Tables("TABLE1").columns(i).Name = "TAXPCNT" Then
        AA1 = "HAVE"
    Else
    End If
    Next
    If AA1 <> "HAVE" Then
        With Cat.Tables("TABLE1")
            ' Built with the same type, size and nullability that TAXPCNT has in the new-table
            ' definition above, so upgraded and newly created tables match for this column.
            Dim colTax As New ADOX.Column
            colTax.Name = "TAXPCNT"
            colTax.Type = ADOX.DataTypeEnum.adDouble
            colTax.DefinedSize = 7
            colTax.Attributes = ADOX.ColumnAttributesEnum.adColNullable
            .Columns.Append(colTax)
            ' A value of -1 sets the Jet property to true. If the provider rejects the property on
            ' this column, the error is passed over under Resume Next.
            .Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
        End With
    End If
    ' AA1 is reset so that no later reader of the module-level flag sees HAVE left over from this
    ' scan.
    AA1 = ""

    ' Closing CatConn and releasing Cat lets go of the database file once the upgrade is done.
    CatConn.Close()
    CatConn = Nothing
    Cat = Nothing
Else
    ' The error number and text are captured before the cleanup calls, so nothing raised while
    ' closing can replace them.
    Dim AppendErrNo As Integer = Err.Number
    Dim AppendErrDesc As String = Err.Description
    tbl = Nothing
    CatConn.Close()
    CatConn = Nothing
    Cat = Nothing
    ' A zero number means the append succeeded and the new TABLE1 now exists. In that case the
    ' routine only cleans up and returns.
    If AppendErrNo <> 0 Then
        ' Error trapping is switched off so that the raised error reaches the caller instead of
        ' being passed over.
        On Error GoTo 0
        Err.Raise(AppendErrNo, , AppendErrDesc)
    End If

End If

End Sub

End Module
