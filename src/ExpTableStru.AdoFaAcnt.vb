' Makes sure a password-protected Jet database exists at the path built from OFaAcntDir and MFA,
' creating the file when it is missing. It then opens it over ADO and tries to add a table named
' TABLE1 with a fixed column layout and seven single-column indexes. Errors are swallowed from the
' On Error Resume Next onward, and the error number left after the append decides whether
' FirstOPenFile runs. The module-level DbsName, TblName, strConn, Cat, CatConn and tbl are set
' here and are all set to Nothing or closed before the routine ends, so callers must not rely on
' those objects afterwards.
#Region "Imports"
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.OleDb
Imports ADOX
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Collection
Imports ADODB.DataTypeEnum
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
#End Region

Partial Module ExpTableStru

    '------ 採購單-3=========================================================
    ''' <summary>
    ''' Opens the account database named by MFA, creating the file if it is missing. It then tries
    ''' to add TABLE1 and runs FirstOPenFile unless the append failed with the one error code
    ''' checked below.
    ''' </summary>
    Public Sub AdoFaAcnt()
        ' Plain string concatenation adds no separator, so OFaAcntDir must already end with a path
        ' separator or the file name is glued onto the last folder name.
        DbsName = OFaAcntDir & MFA & ".MDB"
        TblName = "TABLE1"

        ' Dir returns an empty string when nothing matches the path, so a new file is created only
        ' when none exists; an existing file is never replaced.
        If Trim(Dir(DbsName)) = "" Then
            ' The same PSWD goes into the connection string used to reopen the file below, so the
            ' new file can be opened with the password it was created with.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & _
                      ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New Catalog
            ' Catalog.Create writes the new MDB file and leaves the catalog holding an open
            ' connection to it; the next line closes that connection so a fresh one can be opened
            ' below.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New Catalog
        ' A separate Connection object is kept in CatConn so that both exit branches can close it
        ' explicitly.
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & _
                     ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, a failure in any column append, index append or the table append does not
        ' stop the routine, and the check after the append reads whatever Err.Number then holds.
        On Error Resume Next
        Dim iC As Double
        tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' The third argument is the defined size; for the text columns it is the maximum
            ' character count, so CODE holds up to 8 characters and PINUMBER up to 14.
            .Columns.Append("ITMREC", DataTypeEnum.adDouble, 5) '01
            .Columns.Append("CODE", DataTypeEnum.adVarWChar, 8) '02
            .Columns.Append("SNME", DataTypeEnum.adVarWChar, 8) '03
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14) '04
            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14) '05
            .Columns.Append("PKNO", DataTypeEnum.adVarWChar, 16) '06
            .Columns.Append("PKODR", DataTypeEnum.adVarWChar, 14) '07
            ' ODRDTE, DELDTE and SENDDATE are the three date columns, and each of them also gets
            ' its own index below.
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("SENDDATE", DataTypeEnum.adDate, 10) '10
            .Columns.Append("ODRAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NETAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("DSCNT", DataTypeEnum.adDouble, 5)
            .Columns.Append("DSCNTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVUSED", DataTypeEnum.adDouble, 10)
            .Columns.Append("ADVREST", DataTypeEnum.adDouble, 10)
            .Columns.Append("TARAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PARAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("STAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NDSHAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PDCNTAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("NOPAYAMT", DataTypeEnum.adDouble, 10)
            ' The check fields come in three parallel groups of number, amount, bank and account
            ' (the A, R and 2 suffixes), with the same sizes in each group.
            .Columns.Append("CHKNBA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMA", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNA", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNA", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNBR", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBNK", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACNT", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKNB2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("CHKAM2", DataTypeEnum.adDouble, 10)
            .Columns.Append("CHKBN2", DataTypeEnum.adVarWChar, 12)
            .Columns.Append("CHKACN2", DataTypeEnum.adVarWChar, 14)
            .Columns.Append("PPAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("JPAIDAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PNOPAYAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TINVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("TTAXAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNINVNBR", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("UNINVAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNPCNT", DataTypeEnum.adDouble, 6)
            .Columns.Append("UNTAXAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("UNNETAMT", DataTypeEnum.adDouble, 10)
            .Columns.Append("OTINA", DataTypeEnum.adDouble, 10)
            .Columns.Append("INARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTINB", DataTypeEnum.adDouble, 10)
            .Columns.Append("INBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTA", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTARMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("OTOUTB", DataTypeEnum.adDouble, 10)
            .Columns.Append("OUTBRMK", DataTypeEnum.adVarWChar, 10)
            .Columns.Append("TOTIN", DataTypeEnum.adDouble, 10)
            .Columns.Append("TOTOUT", DataTypeEnum.adDouble, 10)
            .Columns.Append("PAIDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("TFRMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("SENDMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("RCVMRK", DataTypeEnum.adVarWChar, 2)
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            ' Thirty remark columns, RMK01 to RMK30, each allow up to 75 characters.
            .Columns.Append("RMK01", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK02", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK03", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK04", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK05", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK06", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK07", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK08", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK09", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK10", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK11", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK12", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK13", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK14", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK15", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK16", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK17", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK18", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK19", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK20", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK21", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK22", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK23", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK24", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK25", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK26", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK27", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK28", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK29", DataTypeEnum.adVarWChar, 75)
            .Columns.Append("RMK30", DataTypeEnum.adVarWChar, 75)
            ' Twenty PK columns and, after them, ten ST columns each allow up to 16 characters.
            .Columns.Append("PK01", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK02", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK03", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK04", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK05", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK06", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK07", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK08", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK09", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK10", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK11", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK12", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK13", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK14", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK15", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK16", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK17", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK18", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK19", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("PK20", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST01", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST02", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST03", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST04", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST05", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST06", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST07", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST08", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST09", DataTypeEnum.adVarWChar, 16)
            .Columns.Append("ST10", DataTypeEnum.adVarWChar, 16)
            ' CHOS1 and CHOS2 hold a single character each.
            .Columns.Append("CHOS1", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("CHOS2", DataTypeEnum.adVarWChar, 1)
            ' The loop covers every column appended above, so every field is made nullable and a
            ' row may leave any of them empty; a new column only becomes nullable if it is
            ' appended before this loop.
            For iC = 0 To .Columns.Count - 1
                .Columns(iC).Attributes = ColumnAttributesEnum.adColNullable
            Next iC
            ' Each index is named after the one column it covers, giving seven indexes on ITMREC,
            ' PINUMBER, PKNO, CODE, ODRDTE, DELDTE and SENDDATE.
            .Indexes.Append("ITMREC", "ITMREC")
            .Indexes.Append("PINUMBER", "PINUMBER")
            .Indexes.Append("PKNO", "PKNO")
            .Indexes.Append("CODE", "CODE")
            .Indexes.Append("ODRDTE", "ODRDTE")
            .Indexes.Append("DELDTE", "DELDTE")
            .Indexes.Append("SENDDATE", "SENDDATE")
        End With
        ' If this append fails, execution still goes on to the next line because of the earlier On
        ' Error Resume Next, and the outcome is judged only by Err.Number.
        Cat.Tables.Append(tbl)

        ' Only this one error code skips FirstOPenFile; every other outcome calls it, whether the
        ' append succeeded with Err.Number at 0 or failed with a different code.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' Both branches release tbl, CatConn and Cat in the same order, so the only difference
            ' between them is the call that follows.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' FirstOPenFile runs only after CatConn has been closed and released, so this routine
            ' no longer holds a connection to the database file when it starts.
            FirstOPenFile()
        End If
    End Sub

End Module
