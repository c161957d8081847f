' Makes sure a password-protected Jet .MDB file holds a table named TABLE1 with a fixed set of
' columns and indexes. It creates the file or the table when either is missing, and otherwise
' adjusts the columns of the existing table. AdoOdrAcntARC works through module-level state shared
' with the rest of ARMOD: the path pieces, PSWD, the ADOX catalog Cat, its connection CatConn, the
' table and index variables, and the flag string AA1. The whole table definition is built under On
' Error Resume Next and Err is then cleared, so only the result of Tables.Append chooses the path:
' the one error code checked leads to the column upgrade, and any other error is raised again
' after the connection is closed.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ADOX
#Disable Warning BC42105 ' 函式的傳回值並非所有程式碼路徑都已設定 (因為某些路徑可能會發生例外狀況)
#Disable Warning BC42105 ' 函式的傳回值並非所有程式碼路徑都已設定 (因為某些路徑可能會發生例外狀況)
#Disable Warning BC42105 ' 函式的傳回值並非所有程式碼路徑都已設定 (因為某些路徑可能會發生例外狀況)
#Disable Warning BC42105 ' 函式的傳回值並非所有程式碼路徑都已設定 (因為某些路徑可能會發生例外狀況)
#Disable Warning BC42105 ' 函式的傳回值並非所有程式碼路徑都已設定 (因為某些路徑可能會發生例外狀況)

Partial Module ARMOD

    Sub AdoOdrAcntARC()
        ' Q1 is a Double, because of the # suffix, and serves as the index of every column loop
        ' below.
        Dim Q1#
        ' Dir returns an empty string when the folder is absent, so the folder is created only on
        ' the first run. A second call with the folder present does nothing here.
        If Trim(Dir(OTemAcntDirARA & "ARTEMPFILEC", vbDirectory)) = "" Then
            MkDir(OTemAcntDirARA & "ARTEMPFILEC")
        End If
        ' The database path is rebuilt on each call from module-level values, and DbsName and
        ' TblName are left set for other code in the module that reads them.
        DbsName = OTemAcntDirARC & MADOPIMORETLE & ".MDB"
        TblName = "TABLE1"
        ' A new database is created only when the file is missing. An existing file is reused as
        ' it is, and its table is checked further down.
        If Trim(Dir(DbsName)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0" &
                    ";Data Source=" & DbsName &
                    ";Jet OLEDB:Database Password=" & PSWD & ";"
            ' Catalog.Create runs before On Error Resume Next, so a failure to create the file
            ' propagates to the caller at once instead of being swallowed.
            Cat = New Catalog
            Cat.Create(strConn)
            ' The connection that Create opened is closed and the catalog released before the file
            ' is opened again below, so only CatConn holds the file from here on.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' The connection is opened explicitly with the same provider and password and attached to
        ' the catalog. Both exit paths close CatConn and set Cat to Nothing.
        Cat = New Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here on, errors in building the column and index definitions are swallowed
        ' silently. This stays in effect through the upgrade branch too, so deleting a column that
        ' is absent does not stop the routine.
        On Error Resume Next
        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The type codes follow the ADO DataTypeEnum: 5 is adDouble, 202 is adVarWChar and 7
            ' is adDate. The third argument is the defined size, for example 14 characters for
            ' CODE.
            .Columns.Append("ITMREC", 5, 5)
            .Columns.Append("CODE", 202, 14)
            .Columns.Append("SNME", 202, 8)
            .Columns.Append("PINUMBER", 202, 14)
            .Columns.Append("ODRNBR", 202, 14)
            .Columns.Append("PKNO", 202, 16)
            .Columns.Append("PKODR", 202, 14)
            .Columns.Append("ODRDTE", 7, 10)
            .Columns.Append("DELDTE", 7, 10)
            .Columns.Append("SENDDATE", 7, 10)
            .Columns.Append("ODRAMT", 5, 10)
            .Columns.Append("NETAMT", 5, 10)
            .Columns.Append("DSCNT", 5, 5)
            .Columns.Append("DSCNTAMT", 5, 10)
            .Columns.Append("ADVAMT", 5, 10)
            .Columns.Append("ADVUSED", 5, 10)
            .Columns.Append("ADVREST", 5,  10)
            .Columns.Append("TARAMT", 5, 10)
            .Columns.Append("TSHAMT", 5, 10)
            .Columns.Append("PARAMT", 5, 10)
            .Columns.Append("PSHAMT", 5, 10)
            .Columns.Append("STAMT", 5, 10)
            .Columns.Append("NDSHAMT", 5, 10)
            .Columns.Append("PDCNTAMT", 5, 10)
            .Columns.Append("PAIDAMT", 5, 10)
            .Columns.Append("NOPAYAMT", 5, 10)
            .Columns.Append("CHKNBA", 202, 14)
            .Columns.Append("CHKAMA", 5, 10)
            .Columns.Append("CHKBNA", 202, 12)
            .Columns.Append("CHKACNA", 202, 14)
            .Columns.Append("CHKNBR", 202, 14)
            .Columns.Append("CHKAMT", 5, 10)
            .Columns.Append("CHKBNK", 202, 12)
            .Columns.Append("CHKACNT", 202, 14)
            .Columns.Append("CHKNB2", 202, 14)
            .Columns.Append("CHKAM2", 5, 10)
            .Columns.Append("CHKBN2", 202, 12)
            .Columns.Append("CHKACN2", 202, 14)
            .Columns.Append("PPAIDAMT", 5, 10)
            .Columns.Append("JPAIDAMT", 5, 10)
            .Columns.Append("PNOPAYAMT", 5, 10)
            .Columns.Append("TINVAMT", 5, 10)
            .Columns.Append("TTAXAMT", 5, 10)
            .Columns.Append("UNINVNBR", 202, 15)
            .Columns.Append("UNINVAMT", 5, 10)
            .Columns.Append("UNPCNT", 5, 6)
            .Columns.Append("UNTAXAMT", 5, 10)
            .Columns.Append("UNNETAMT", 5, 10)
            .Columns.Append("OTINA", 5, 10)
            .Columns.Append("INARMK", 202, 10)
            .Columns.Append("OTINB", 5, 10)
            .Columns.Append("INBRMK", 202, 10)
            .Columns.Append("OTOUTA", 5, 10)
            .Columns.Append("OUTARMK", 202, 10)
            .Columns.Append("OTOUTB", 5, 10)
            .Columns.Append("OUTBRMK", 202, 10)
            .Columns.Append("TOTIN", 5, 10)
            .Columns.Append("TOTOUT", 5, 10)
            .Columns.Append("PAIDMRK", 202, 2)
            .Columns.Append("TFRMRK", 202, 2)
            .Columns.Append("SENDMRK", 202, 2)
            .Columns.Append("RCVMRK", 202, 2)
            .Columns.Append("BATCH", 202, 2)
            .Columns.Append("RMK01", 202, 75)
            .Columns.Append("RMK02", 202, 75)
            .Columns.Append("RMK03", 202, 75)
            .Columns.Append("RMK04", 202, 75)
            .Columns.Append("RMK05", 202, 75)
            .Columns.Append("RMK06", 202, 75)
            .Columns.Append("RMK07", 202, 75)
            .Columns.Append("RMK08", 202, 75)
            .Columns.Append("RMK09", 202, 75)
            .Columns.Append("RMK10", 202, 75)
            .Columns.Append("RMK11", 202, 75)
            .Columns.Append("RMK12", 202, 75)
            .Columns.Append("RMK13", 202, 75)
            .Columns.Append("RMK14", 202, 75)
            .Columns.Append("RMK15", 202, 75)
            .Columns.Append("RMK16", 202, 75)
            .Columns.Append("RMK17", 202, 75)
            .Columns.Append("RMK18", 202, 75)
            .Columns.Append("RMK19", 202, 75)
            .Columns.Append("RMK20", 202, 75)
            .Columns.Append("RMK21", 202, 75)
            .Columns.Append("RMK22", 202, 75)
            .Columns.Append("RMK23", 202, 75)
            .Columns.Append("RMK24", 202, 75)
            .Columns.Append("RMK25", 202, 75)
            .Columns.Append("RMK26", 202, 75)
            .Columns.Append("RMK27", 202, 75)
            .Columns.Append("RMK28", 202, 75)
            .Columns.Append("RMK29", 202, 75)
            .Columns.Append("RMK30", 202, 75)
            .Columns.Append("CHOS1", 202, 1)
            .Columns.Append("CHOS2", 202, 1)
            .Columns.Append("TAXPCNT", 5, 7)
            .Columns.Append("ACCT4", 202, 4)
            .Columns.Append("UNINVAMTAR", 5, 10)
            .Columns.Append("UNINVAMTARFOUR", 202, 4)
            .Columns.Append("UNINVAMTARNO", 202, 12)
            .Columns.Append("ARDATE", 7, 10)
            .Columns.Append("ARDATEPOSI", 202, 4)
            .Columns.Append("ARDATEPOSINO", 202, 12)
            .Columns.Append("ARDATEPOSILI", 202, 4)
            .Columns.Append("ARDATEP", 7, 10)
            .Columns.Append("ARDATEA", 7, 10)
            .Columns.Append("NRNO", 202, 20)
            .Columns.Append("BANKAC", 202, 20)
            .Columns.Append("WATERFOUR", 202, 4)
            .Columns.Append("WATERNO", 202, 12)
            .Columns.Append("WATERITMREC", 5, 5)
            .Columns.Append("WATERNO8", 202, 8)
            ' Every appended column, from ITMREC through WATERNO8, is marked nullable (2), so rows
            ' can be inserted with most fields left empty.
            For Q1 = 0 To .Columns.Count - 1
                .Columns(Q1).Attributes = 2	'ColumnAttributesEnum.adColNullable
            Next
            ' Each index gets a fresh Index object and is attached to the table before the table
            ' is appended, so all indexes are created together with TABLE1 in the same Append
            ' call.
            indx0 = New Index
            With indx0
                .Name = "ITMREC"
                .Columns.Append("ITMREC", 202)
            End With
            tbl.Indexes.Append(indx0)
            indx1 = New Index
            With indx1
                .Name = "PINUMBER"
                .Columns.Append("PINUMBER", 202)
            End With
            tbl.Indexes.Append(indx1)
            indx2 = New Index
            With indx2
                .Name = "PKNO"
                .Columns.Append("PKNO", 202)
            End With
            tbl.Indexes.Append(indx2)
            indx3 = New Index
            With indx3
                .Name = "CODE"
                .Columns.Append("CODE", 202)
            End With
            tbl.Indexes.Append(indx3)
            indx4 = New Index
            With indx4
                .Name = "ARDATEW"
                .Columns.Append("ARDATE", 202)
                .Columns.Append("WATERNO", 202)
            End With
            tbl.Indexes.Append(indx4)
            indx5 = New Index
            With indx5
                .Name = "DELDTE"
                .Columns.Append("DELDTE", 202)
            End With
            tbl.Indexes.Append(indx5)
            indx6 = New Index
            With indx6
                .Name = "CODEPINO"
                .Columns.Append("CODE", 202)
                .Columns.Append("PINUMBER", 202)
            End With
            tbl.Indexes.Append(indx6)
            indx7 = New Index
            With indx7
                .Name = "ARDATEC"
                .Columns.Append("ARDATE", 202)
                .Columns.Append("ARDATEPOSI", 202)
                .Columns.Append("CODE", 202)
            End With
            tbl.Indexes.Append(indx7)
            indx8 = New Index
            With indx8
                .Name = "UNIN"
                .Columns.Append("UNINVAMTARNO", 202)
                .Columns.Append("ARDATEPOSINO", 202)
            End With
            tbl.Indexes.Append(indx8)
            indx9 = New Index
            With indx9
                .Name = "PKNOPI"
                .Columns.Append("PKNO", 202)
                .Columns.Append("PINUMBER", 202)
            End With
            tbl.Indexes.Append(indx9)
            indx10 = New Index
            With indx10
                .Name = "BANKAC"
                .Columns.Append("BANKAC", 202)
                .Columns.Append("ARDATEPOSINO", 202)
            End With
            tbl.Indexes.Append(indx10)
            indx11 = New Index
            With indx11
                .Name = "ACCT4"
                .Columns.Append("ACCT4", 202)
                .Columns.Append("CODE", 202)
                .Columns.Append("ARDATEPOSINO", 202)
                .Columns.Append("ARDATEPOSILI", 202)
            End With
            tbl.Indexes.Append(indx11)
            ' indx4 receives a new Index object, so the ARDATEW index object appended earlier
            ' keeps its own name and columns. CODEARMO is defined separately on CODE, ARDATEPOSINO
            ' and ARDATEPOSILI.
            indx4 = New Index
            With indx4
                .Name = "CODEARMO"
                .Columns.Append("CODE", 202)
                .Columns.Append("ARDATEPOSINO", 202)
                .Columns.Append("ARDATEPOSILI", 202)
            End With
            tbl.Indexes.Append(indx4)
            indx12 = New Index
            With indx12
                .Name = "ACCT4DATE"
                .Columns.Append("ACCT4", 202)
                .Columns.Append("CODE", 202)
                .Columns.Append("ARDATE", 202)
                .Columns.Append("ARDATEPOSILI", 202)
            End With
            tbl.Indexes.Append(indx12)
            indx13 = New Index
            With indx13
                .Name = "WATERNO"
                .Columns.Append("WATERNO", 202)
                .Columns.Append("WATERITMREC", 202)
            End With
            tbl.Indexes.Append(indx13)
            indx14 = New Index
            With indx14
                .Name = "WATERNO8"
                .Columns.Append("WATERNO8", 202)
                .Columns.Append("WATERNO", 202)
                .Columns.Append("WATERITMREC", 202)
            End With
            tbl.Indexes.Append(indx14)
            indx15 = New Index
            With indx15
                .Name = "PKNOPIODR"
                .Columns.Append("PKNO", 202)
                .Columns.Append("PINUMBER", 202)
                .Columns.Append("PKODR", 202)
            End With
            tbl.Indexes.Append(indx15)

        End With

        ' Err is cleared so that the check below sees only the outcome of Tables.Append, not
        ' errors left over from the definitions above.
        Err.Clear()
        Cat.Tables.Append(tbl)
        ' Only this one error code is taken to mean that TABLE1 already exists. The branch then
        ' reads and alters Cat.Tables(TblName) instead of the unappended tbl, which is dropped.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            AA1 = ""
            ' AA1 becomes "HAVE" when a column named PK01 is found. That column is used as the
            ' marker that the older layout's columns are present.
            For Q1 = 0 To Cat.Tables(TblName).Columns.Count - 1
                If Cat.Tables(TblName).Columns(Q1).Name = "PK01" Then
                    AA1 = "HAVE"
                End If
            Next
            If AA1 = "HAVE" Then
                ' When the marker is present, thirty older columns are removed: PK01 to PK20 and
                ' ST01 to ST10. Any of them that is missing is skipped silently under On Error
                ' Resume Next.
                Cat.Tables(TblName).Columns.Delete("PK01")
                Cat.Tables(TblName).Columns.Delete("PK02")
                Cat.Tables(TblName).Columns.Delete("PK03")
                Cat.Tables(TblName).Columns.Delete("PK04")
                Cat.Tables(TblName).Columns.Delete("PK05")
                Cat.Tables(TblName).Columns.Delete("PK06")
                Cat.Tables(TblName).Columns.Delete("PK07")
                Cat.Tables(TblName).Columns.Delete("PK08")
                Cat.Tables(TblName).Columns.Delete("PK09")
                Cat.Tables(TblName).Columns.Delete("PK10")
                Cat.Tables(TblName).Columns.Delete("PK11")
                Cat.Tables(TblName).Columns.Delete("PK12")
                Cat.Tables(TblName).Columns.Delete("PK13")
                Cat.Tables(TblName).Columns.Delete("PK14")
                Cat.Tables(TblName).Columns.Delete("PK15")
                Cat.Tables(TblName).Columns.Delete("PK16")
                Cat.Tables(TblName).Columns.Delete("PK17")
                Cat.Tables(TblName).Columns.Delete("PK18")
                Cat.Tables(TblName).Columns.Delete("PK19")
                Cat.Tables(TblName).Columns.Delete("PK20")
                Cat.Tables(TblName).Columns.Delete("ST01")
                Cat.Tables(TblName).Columns.Delete("ST02")
                Cat.Tables(TblName).Columns.Delete("ST03")
                Cat.Tables(TblName).Columns.Delete("ST04")
                Cat.Tables(TblName).Columns.Delete("ST05")
                Cat.Tables(TblName).Columns.Delete("ST06")
                Cat.Tables(TblName).Columns.Delete("ST07")
                Cat.Tables(TblName).Columns.Delete("ST08")
                Cat.Tables(TblName).Columns.Delete("ST09")
                Cat.Tables(TblName).Columns.Delete("ST10")
            End If
            ' AA1 is reset before it is reused as the flag for the TAXPCNT check.
            AA1 = ""
            For Q1 = 0 To Cat.Tables(TblName).Columns.Count - 1
                If Cat.Tables(TblName).Columns(Q1).Name = "TAXPCNT" Then
                    AA1 = "HAVE"
                End If
            Next
            ' An existing table without TAXPCNT receives it with the same definition as in a fresh
            ' table: a nullable adDouble of size 7. A table that already has TAXPCNT is left
            ' unchanged.
            If AA1 <> "HAVE" Then
                Dim TaxCol As New Column
                TaxCol.Name = "TAXPCNT"
                TaxCol.Type = DataTypeEnum.adDouble
                TaxCol.DefinedSize = 7
                TaxCol.Attributes = ColumnAttributesEnum.adColNullable
                Cat.Tables(TblName).Columns.Append(TaxCol)
                ' The Jet provider property allow zero length is set to -1, the VB True value, on
                ' the newly added column.
                Cat.Tables(TblName).Columns("TAXPCNT").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            ' AA1 is module-level, so it is cleared before leaving to keep "HAVE" from reaching
            ' later readers. The connection is then closed and the catalog released.
            AA1 = ""
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            Exit Sub
        Else
            ' Reached when the table was just created, or when the append failed with any other
            ' code. No upgrade runs in either case, and the connection is closed. Another error
            ' is then raised again.
            Dim AppendErrNo As Integer = Err.Number
            ' The error number and text are saved before the cleanup statements run, because a
            ' failure during the cleanup under Resume Next would otherwise overwrite Err.
            Dim AppendErrDesc As String = Err.Description
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' A zero number means the Append succeeded and a fresh TABLE1 with all its indexes now
            ' exists, so the routine simply ends.
            If AppendErrNo <> 0 Then
                ' Resume Next is switched off first. Otherwise the Err.Raise on the next line
                ' would be swallowed and the caller would never see the failure.
                On Error GoTo 0
                Err.Raise(AppendErrNo, , AppendErrDesc)
            End If
        End If
    End Sub

End Module
