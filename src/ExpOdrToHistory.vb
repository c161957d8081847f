' Keeps a password-protected Jet database, UPPERLTR.MDB in OperDir, whose UPLTR table holds one
' row of the uppercase English words for the numbers 1 to 99. UpLtrFile first creates the file
' when Dir finds none. It then always tries to add the UPLTR table through ADOX. Errors from that
' attempt are absorbed by On Error Resume Next, and only the error number decides what follows.
' Unless the append fails with one particular code, a second connection, this time through ADODB,
' inserts the row of words. Of the many fields declared here, UpLtrFile touches only UpLtrConn and
' UpLtrRs.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Deployment.Application
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ADODB
Imports ADOX

Partial Module ExpOdrToHistory

    ''' <summary>
    ''' CHRTYPE and the other fields declared without an As clause are typed as Object, so they hold
    ''' whatever value is assigned to them.
    ''' </summary>
    Public CHRTYPE
    Public CCHI As Integer, CENG As Integer
    Public CCHI2 As Integer, CENG2 As Integer
    Public CCHI3 As Integer, CENG3 As Integer
    Public CCHI4 As Integer, CENG4 As Integer
    Public TByte1 As Integer
    Public Tbyte2 As Integer
    Public Tbyte3 As Integer
    Public Tbyte4 As Integer
    Public SeekChr1
    Public SeekChr2
    Public SeekChr3
    Public SeekChr4
    ''' <summary>
    ''' UpLtrFile creates these two objects in its seeding branch, closes them after Update and sets
    ''' them to Nothing, so neither is left open once that method returns.
    ''' </summary>
    Public UpLtrConn As ADODB.Connection
    Public UpLtrRs As ADODB.Recordset
    Public CSPI
    Public FAMD
    Public MSNAME
    Public KillMdb As String
    Public OdrYear2
    Public NDATE As Date
    Public ODATE As Date
    Public OnbrNoHave As String
    Public NewNbrNoHave As String
    Public MTBARCODENB
    Public MTNCMNBR
    Public MTSPMRK43
    Public MTSPMRK42
    Public Afa As String, Bfa As String, Cfa As String, Dfa As String, Efa As String, FaM As String
    Public Afanum As Double, Bfanum As Double, Cfanum As Double, Dfanum As Double, Efanum As Double, Ffanum As Double
    ''' <summary>
    ''' These working fields are Private, so unlike the rest they can be read and written only from
    ''' code within this module.
    ''' </summary>
    Private MFcty As String, TmpCost As Double, TmpFcty As String, TmpFn As String, TmpQty As Double, TmpCft As Double, TmpNw As Double, TmpGw As Double
    Public LCst5 As Double
    Public LCst6 As Double
    Public Lfa5 As String
    Public Lfa6 As String
    Public Lfn5 As String
    Public Lfn6 As String
    Public Lq5 As Double
    Public Lq6 As Double
    Public Lcft5 As Double
    Public Lcft6 As Double
    Public Lnw5 As Double
    Public Lnw6 As Double
    Public Lgw5 As Double
    Public Lgw6 As Double

    ''' <summary>
    ''' Each array is declared with upper bound 5, so it has six elements, indexed 0 to 5. The
    ''' N-prefixed and O-prefixed sets match element by element in size and type.
    ''' </summary>
    Public NMFA(5) As String, NHiPRC(5) As Double, NNowprc(5) As Double, NLowprc(5) As Double
    Public NhiDate(5) As Date, NNowDate(5) As Date, NLowDate(5) As Date
    Public OLDmfa(5) As String, OHiPRC(5) As Double, ONowprc(5) As Double, OLowprc(5) As Double
    Public OhiDate(5) As Date, ONowDate(5) As Date, OLowDate(5) As Date

    ''' <summary>
    ''' T3xt3 has 101 Object elements, indexed 0 through 100.
    ''' </summary>
    Public T3xt3(100)

    ''' <summary>
    ''' Takes no arguments and returns nothing; its result is the state of UPPERLTR.MDB on disk. It
    ''' overwrites DbsName, TblName, strConn, Cat, CatConn, tbl, SqlString and Mdb. OperDir and PSWD
    ''' must be set beforehand, and OperDir must end in a path separator because the file name is
    ''' appended to it directly.
    ''' </summary>
    Sub UpLtrFile()
        DbsName = OperDir & "UPPERLTR.MDB"
        TblName = "UPLTR"
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when it is absent; an existing file is never recreated or emptied here.
        If Trim(Dir(DbsName, vbNormal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog()
            ' Catalog.Create with the Jet 4.0 provider writes a new, empty .mdb protected by PSWD,
            ' the same password that both later connection strings supply.
            Cat.Create(strConn)
            Cat = Nothing
        End If

        ' A fresh catalog is bound to an open connection whether the file was just created or
        ' already existed, so the table append below always targets the file now on disk.
        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection

        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = CatConn

        ' From here on, a runtime error does not stop the method: execution moves to the next
        ' statement and Err keeps the error for the check after Cat.Tables.Append.
        On Error Resume Next

        tbl = New Table
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            ' Columns M00 through M99, 100 in all, are variable-length Unicode text of at most 15
            ' characters. The longest value written later, such as SEVENTY-SEVEN, is 13
            ' characters, so every word fits.
            .Columns.Append("M00", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M01", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M02", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M03", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M04", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M05", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M06", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M07", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M08", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M09", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M10", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M11", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M12", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M13", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M14", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M15", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M16", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M17", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M18", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M19", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M20", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M21", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M22", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M23", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M24", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M25", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M26", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M27", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M28", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M29", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M30", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M31", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M32", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M33", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M34", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M35", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M36", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M37", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M38", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M39", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M40", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M41", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M42", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M43", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M44", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M45", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M46", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M47", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M48", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M49", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M50", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M51", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M52", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M53", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M54", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M55", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M56", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M57", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M58", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M59", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M60", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M61", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M62", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M63", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M64", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M65", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M66", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M67", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M68", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M69", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M70", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M71", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M72", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M73", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M74", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M75", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M76", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M77", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M78", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M79", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M80", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M81", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M82", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M83", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M84", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M85", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M86", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M87", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M88", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M89", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M90", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M91", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M92", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M93", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M94", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M95", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M96", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M97", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M98", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("M99", ADOX.DataTypeEnum.adVarWChar, 15)

            Dim t As Integer
            ' The loop runs from 0 to Count - 1, which is 0 to 99 for the 100 appended columns,
            ' and marks each column nullable so it may be left without a value.
            For t = 0 To tbl.Columns.Count - 1
                .Columns(t).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With
        ' Appending the table to the catalog is the step that actually creates it in the file; any
        ' failure here is left in Err rather than raised.
        Cat.Tables.Append(tbl)
        ' For this particular error code, only the cleanup runs and no row is inserted. Every
        ' other error number, including 0 when the append succeeded, leads to the seeding branch.
        If Err.Number = -2147217857 Then
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing
        Else
            ' Same cleanup as the branch above. The catalog's connection is closed before a
            ' separate ADODB connection opens the same file for the insert.
            tbl = Nothing : CatConn.Close() : CatConn = Nothing : Cat = Nothing

            SqlString = "UPLTR"
            ' Mdb already ends with a semicolon, so appending "Jet OLEDB:Database Password=" to it
            ' directly still yields a properly separated connection string.
            Mdb = OperDir & "UPPERLTR.MDB;"

            UpLtrConn = New ADODB.Connection
            UpLtrRs = New ADODB.Recordset
            UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side keyset cursor with optimistic locking, opened on the table by name
            ' through adCmdTableDirect, gives an updatable recordset that accepts AddNew and
            ' Update.
            UpLtrRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            UpLtrRs.Open(SqlString, UpLtrConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            ' One row is added in which column Mnn receives the uppercase English word for the
            ' number nn. A number therefore maps to its field by a two-digit name: 42 goes to M42,
            ' holding FORTY-TWO, and 7 goes to M07, holding SEVEN.
            UpLtrRs.AddNew()
            ' M00 gets an empty string rather than staying Null, so the row has a value in all 100
            ' columns.
            UpLtrRs.Fields("M00").Value = "" : UpLtrRs.Fields("M01").Value = "ONE" : UpLtrRs.Fields("M02").Value = "TWO" : UpLtrRs.Fields("M03").Value = "THREE" : UpLtrRs.Fields("M04").Value = "FOUR" : UpLtrRs.Fields("M05").Value = "FIVE"
            UpLtrRs.Fields("M06").Value = "SIX" : UpLtrRs.Fields("M07").Value = "SEVEN" : UpLtrRs.Fields("M08").Value = "EIGHT" : UpLtrRs.Fields("M09").Value = "NINE" : UpLtrRs.Fields("M10").Value = "TEN" : UpLtrRs.Fields("M11").Value = "ELEVEN"
            UpLtrRs.Fields("M12").Value = "TWELVE" : UpLtrRs.Fields("M13").Value = "THIRTEEN" : UpLtrRs.Fields("M14").Value = "FOURTEEN" : UpLtrRs.Fields("M15").Value = "FIFTEEN" : UpLtrRs.Fields("M16").Value = "SIXTEEN" : UpLtrRs.Fields("M17").Value = "SEVENTEEN"
            UpLtrRs.Fields("M18").Value = "EIGHTEEN" : UpLtrRs.Fields("M19").Value = "NINETEEN" : UpLtrRs.Fields("M20").Value = "TWENTY" : UpLtrRs.Fields("M21").Value = "TWENTY-ONE" : UpLtrRs.Fields("M22").Value = "TWENTY-TWO" : UpLtrRs.Fields("M23").Value = "TWENTY-THREE"
            UpLtrRs.Fields("M24").Value = "TWENTY-FOUR" : UpLtrRs.Fields("M25").Value = "TWENTY-FIVE" : UpLtrRs.Fields("M26").Value = "TWENTY-SIX" : UpLtrRs.Fields("M27").Value = "TWENTY-SEVEN" : UpLtrRs.Fields("M28").Value = "TWENTY-EIGHT" : UpLtrRs.Fields("M29").Value = "TWENTY-NINE"
            UpLtrRs.Fields("M30").Value = "THIRTY" : UpLtrRs.Fields("M31").Value = "THIRTY-ONE" : UpLtrRs.Fields("M32").Value = "THIRTY-TWO" : UpLtrRs.Fields("M33").Value = "THIRTY-THREE" : UpLtrRs.Fields("M34").Value = "THIRTY-FOUR" : UpLtrRs.Fields("M35").Value = "THIRTY-FIVE"
            UpLtrRs.Fields("M36").Value = "THIRTY-SIX" : UpLtrRs.Fields("M37").Value = "THIRTY-SEVEN" : UpLtrRs.Fields("M38").Value = "THIRTY-EIGHT" : UpLtrRs.Fields("M39").Value = "THIRTY-NINE" : UpLtrRs.Fields("M40").Value = "FORTY" : UpLtrRs.Fields("M41").Value = "FORTY-ONE"
            UpLtrRs.Fields("M42").Value = "FORTY-TWO" : UpLtrRs.Fields("M43").Value = "FORTY-THREE" : UpLtrRs.Fields("M44").Value = "FORTY-FOUR" : UpLtrRs.Fields("M45").Value = "FORTY-FIVE" : UpLtrRs.Fields("M46").Value = "FORTY-SIX" : UpLtrRs.Fields("M47").Value = "FORTY-SEVEN"
            UpLtrRs.Fields("M48").Value = "FORTY-EIGHT" : UpLtrRs.Fields("M49").Value = "FORTY-NINE" : UpLtrRs.Fields("M50").Value = "FIFTY" : UpLtrRs.Fields("M51").Value = "FIFTY-ONE" : UpLtrRs.Fields("M52").Value = "FIFTY-TWO" : UpLtrRs.Fields("M53").Value = "FIFTY-THREE"
            UpLtrRs.Fields("M54").Value = "FIFTY-FOUR" : UpLtrRs.Fields("M55").Value = "FIFTY-FIVE" : UpLtrRs.Fields("M56").Value = "FIFTY-SIX" : UpLtrRs.Fields("M57").Value = "FIFTY-SEVEN" : UpLtrRs.Fields("M58").Value = "FIFTY-EIGHT" : UpLtrRs.Fields("M59").Value = "FIFTY-NINE"
            UpLtrRs.Fields("M60").Value = "SIXTY" : UpLtrRs.Fields("M61").Value = "SIXTY-ONE" : UpLtrRs.Fields("M62").Value = "SIXTY-TWO" : UpLtrRs.Fields("M63").Value = "SIXTY-THREE" : UpLtrRs.Fields("M64").Value = "SIXTY-FOUR" : UpLtrRs.Fields("M65").Value = "SIXTY-FIVE"
            UpLtrRs.Fields("M66").Value = "SIXTY-SIX" : UpLtrRs.Fields("M67").Value = "SIXTY-SEVEN" : UpLtrRs.Fields("M68").Value = "SIXTY-EIGHT" : UpLtrRs.Fields("M69").Value = "SIXTY-NINE" : UpLtrRs.Fields("M70").Value = "SEVENTY" : UpLtrRs.Fields("M71").Value = "SEVENTY-ONE"
            UpLtrRs.Fields("M72").Value = "SEVENTY-TWO" : UpLtrRs.Fields("M73").Value = "SEVENTY-THREE" : UpLtrRs.Fields("M74").Value = "SEVENTY-FOUR" : UpLtrRs.Fields("M75").Value = "SEVENTY-FIVE" : UpLtrRs.Fields("M76").Value = "SEVENTY-SIX" : UpLtrRs.Fields("M77").Value = "SEVENTY-SEVEN"
            UpLtrRs.Fields("M78").Value = "SEVENTY-EIGHT" : UpLtrRs.Fields("M79").Value = "SEVENTY-NINE" : UpLtrRs.Fields("M80").Value = "EIGHTY" : UpLtrRs.Fields("M81").Value = "EIGHTY-ONE" : UpLtrRs.Fields("M82").Value = "EIGHTY-TWO" : UpLtrRs.Fields("M83").Value = "EIGHTY-THREE"
            UpLtrRs.Fields("M84").Value = "EIGHTY-FOUR" : UpLtrRs.Fields("M85").Value = "EIGHTY-FIVE" : UpLtrRs.Fields("M86").Value = "EIGHTY-SIX" : UpLtrRs.Fields("M87").Value = "EIGHTY-SEVEN" : UpLtrRs.Fields("M88").Value = "EIGHTY-EIGHT" : UpLtrRs.Fields("M89").Value = "EIGHTY-NINE"
            UpLtrRs.Fields("M90").Value = "NINETY" : UpLtrRs.Fields("M91").Value = "NINETY-ONE" : UpLtrRs.Fields("M92").Value = "NINETY-TWO" : UpLtrRs.Fields("M93").Value = "NINETY-THREE" : UpLtrRs.Fields("M94").Value = "NINETY-FOUR" : UpLtrRs.Fields("M95").Value = "NINETY-FIVE"
            UpLtrRs.Fields("M96").Value = "NINETY-SIX" : UpLtrRs.Fields("M97").Value = "NINETY-SEVEN" : UpLtrRs.Fields("M98").Value = "NINETY-EIGHT" : UpLtrRs.Fields("M99").Value = "NINETY-NINE"
            ' Update commits the new row; nothing is stored before this call, and a failure here
            ' is absorbed by On Error Resume Next like every other error in the method.
            UpLtrRs.Update()
            UpLtrRs.Close()
            UpLtrConn.Close()

            ' Setting both fields to Nothing drops the module's references to the closed recordset
            ' and connection.
            UpLtrRs = Nothing
            UpLtrConn = Nothing

        End If

    End Sub

End Module
