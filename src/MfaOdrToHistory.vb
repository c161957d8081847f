' Makes sure a password-protected Jet database UPPERLTR.MDB exists in the operations directory and
' holds a table UPLTR of one hundred nullable 15-character text columns, M00 through M99. It then
' writes one row in which column Mnn holds the uppercase English words for nn. The sub works
' through shared state: ProSinMdl01 supplies the directory, the password and the catalog,
' connection and table objects, ExpTableStru carries the file and table names, and UpLtrConn and
' UpLtrRs hold the data connection and recordset. Schema work runs first over an ADOX catalog. The
' row is written through a second ADODB connection only when this call created the table, so an
' existing table is left as it is.
Imports VB = Microsoft.VisualBasic
Imports ADOX
Imports ADODB


Partial Module MfaOdrToHistory
    Public InDir As String
    Public MrpStats As String
    Public InStkStats As String
    Public Mprd1 As String
    Public Mprd2 As String
    Public Mprd3 As String
    Public Mprd4 As String
    Public Mprd5 As String

    Sub UpLtrFileOLD()
        ' The file path and table name are stored in ExpTableStru before use, so these shared
        ' fields still name UPPERLTR.MDB and UPLTR after the sub returns.
        ExpTableStru.DbsName = ProSinMdl01.OperDir & "UPPERLTR.MDB"
        ExpTableStru.TblName = "UPLTR"
        ' Dir returns an empty string when no file matches the path, so the database is created
        ' only when the file is missing. An existing file is reused without its contents being
        ' checked.
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then
            ProSinMdl01.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" &
                   ExpTableStru.DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            ProSinMdl01.Cat = New ADOX.Catalog
            ' Catalog.Create builds an empty .MDB file, with the shared password taken from the
            ' connection string.
            ProSinMdl01.Cat.Create(strConn)
            ProSinMdl01.Cat = Nothing
        End If

        ' A fresh catalog and connection are opened for the schema work whether or not the file
        ' was just created.
        ProSinMdl01.Cat = New ADOX.Catalog
        ProSinMdl01.CatConn = New ADODB.Connection
        ProSinMdl01.CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & ExpTableStru.DbsName &
                                 ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Binding the catalog to the open connection is what lets Tables.Append below create the
        ' table in this file.
        Cat.ActiveConnection = CatConn

        ' Until the append below no error stops the sub. Err is cleared just before Tables.Append,
        ' so the value tested after the append comes from the append alone.
        On Error Resume Next
        ' The table is only built in memory here; nothing reaches the file until Tables.Append.
        ProSinMdl01.tbl = New ADOX.Table
        With tbl
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName
            ' Each column is variable-length Unicode text of at most 15 characters. The longest
            ' words written later, such as SEVENTY-THREE, are 13 characters long and fit.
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
            ' Columns.Count is 100 at this point, so N runs from 0 to 99 and marks every column as
            ' nullable, which lets a row be stored with any field left empty.
            For N As Integer = 0 To tbl.Columns.Count - 1
                .Columns(N).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
        End With

        VB.Err.Clear()
        ' The outcome of Append decides the rest of the sub: an error here means either the table
        ' is already there or the schema step failed.
        ProSinMdl01.Cat.Tables.Append(ProSinMdl01.tbl)
        ' The number and description are copied out of Err now because the On Error statement on
        ' the next line resets the Err object.
        Dim AppendErrNo As Integer = VB.Err.Number
        Dim AppendErrDesc As String = VB.Err.Description
        ' From here on errors propagate to the caller again, including any raised while opening,
        ' filling or updating the recordset below.
        On Error GoTo 0
        ' The number handled here is treated as success with nothing written, so the word row is
        ' inserted only on the run that creates the table and later calls do not duplicate it.
        If AppendErrNo = -2147217857 Then
            'table already there do nothing
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
        Else
            ' Both branches drop the table object and close the schema connection. In this branch
            ' that happens before any unexpected error is re-raised, so the catalog connection is
            ' not left open when the sub exits by error.
            ProSinMdl01.tbl = Nothing
            ProSinMdl01.CatConn.Close()
            ProSinMdl01.CatConn = Nothing
            ProSinMdl01.Cat = Nothing
            ' The original number and description are raised again. Any nonzero code other than
            ' the handled one ends the sub before a row is written.
            If AppendErrNo <> 0 Then VB.Err.Raise(AppendErrNo, , AppendErrDesc)


            ' SqlString carries the bare table name because the recordset is opened with
            ' adCmdTableDirect. It repeats the literal UPLTR instead of reading
            ' ExpTableStru.TblName, so both must be changed together if the table is renamed.
            ProSinMdl01.SqlString = "UPLTR"
            ' Mdb ends with a semicolon, and that semicolon separates the path from the password
            ' setting in the connection string below. For example, with OperDir set to D:\OPS\ the
            ' string reads Data Source=D:\OPS\UPPERLTR.MDB;Jet OLEDB:Database Password=..., and
            ' dropping the semicolon would run the two settings together.
            ProSinMdl01.Mdb = ProSinMdl01.OperDir & "UPPERLTR.MDB;"
            UpLtrConn = New ADODB.Connection
            UpLtrRs = New ADODB.Recordset
            UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ' A server-side keyset cursor with optimistic locking gives an updatable recordset
            ' over the table, which AddNew and Update need.
            UpLtrRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            UpLtrRs.Open(ProSinMdl01.SqlString, UpLtrConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' AddNew starts one new row; fields are filled by name and nothing is stored until
            ' Update. Column Mnn receives the word for nn: M07 gets SEVEN and M42 gets FORTY-TWO,
            ' while M00 gets an empty string instead of a word for zero.
            UpLtrRs.AddNew()
            UpLtrRs.Fields("M00").Value = ""
            UpLtrRs.Fields("M01").Value = "ONE"
            UpLtrRs.Fields("M02").Value = "TWO"
            UpLtrRs.Fields("M03").Value = "THREE"
            UpLtrRs.Fields("M04").Value = "FOUR"
            UpLtrRs.Fields("M05").Value = "FIVE"
            UpLtrRs.Fields("M06").Value = "SIX"
            UpLtrRs.Fields("M07").Value = "SEVEN"
            UpLtrRs.Fields("M08").Value = "EIGHT"
            UpLtrRs.Fields("M09").Value = "NINE"
            UpLtrRs.Fields("M10").Value = "TEN"
            UpLtrRs.Fields("M11").Value = "ELEVEN"
            UpLtrRs.Fields("M12").Value = "TWELVE"
            UpLtrRs.Fields("M13").Value = "THIRTEEN"
            UpLtrRs.Fields("M14").Value = "FOURTEEN"
            UpLtrRs.Fields("M15").Value = "FIFTEEN"
            UpLtrRs.Fields("M16").Value = "SIXTEEN"
            UpLtrRs.Fields("M17").Value = "SEVENTEEN"
            UpLtrRs.Fields("M18").Value = "EIGHTEEN"
            UpLtrRs.Fields("M19").Value = "NINETEEN"
            UpLtrRs.Fields("M20").Value = "TWENTY"
            UpLtrRs.Fields("M21").Value = "TWENTY-ONE"
            UpLtrRs.Fields("M22").Value = "TWENTY-TWO"
            UpLtrRs.Fields("M23").Value = "TWENTY-THREE"
            UpLtrRs.Fields("M24").Value = "TWENTY-FOUR"
            UpLtrRs.Fields("M25").Value = "TWENTY-FIVE"
            UpLtrRs.Fields("M26").Value = "TWENTY-SIX"
            UpLtrRs.Fields("M27").Value = "TWENTY-SEVEN"
            UpLtrRs.Fields("M28").Value = "TWENTY-EIGHT"
            UpLtrRs.Fields("M29").Value = "TWENTY-NINE"
            UpLtrRs.Fields("M30").Value = "THIRTY"
            UpLtrRs.Fields("M31").Value = "THIRTY-ONE"
            UpLtrRs.Fields("M32").Value = "THIRTY-TWO"
            UpLtrRs.Fields("M33").Value = "THIRTY-THREE"
            UpLtrRs.Fields("M34").Value = "THIRTY-FOUR"
            UpLtrRs.Fields("M35").Value = "THIRTY-FIVE"
            UpLtrRs.Fields("M36").Value = "THIRTY-SIX"
            UpLtrRs.Fields("M37").Value = "THIRTY-SEVEN"
            UpLtrRs.Fields("M38").Value = "THIRTY-EIGHT"
            UpLtrRs.Fields("M39").Value = "THIRTY-NINE"
            UpLtrRs.Fields("M40").Value = "FORTY"
            UpLtrRs.Fields("M41").Value = "FORTY-ONE"
            UpLtrRs.Fields("M42").Value = "FORTY-TWO"
            UpLtrRs.Fields("M43").Value = "FORTY-THREE"
            UpLtrRs.Fields("M44").Value = "FORTY-FOUR"
            UpLtrRs.Fields("M45").Value = "FORTY-FIVE"
            UpLtrRs.Fields("M46").Value = "FORTY-SIX"
            UpLtrRs.Fields("M47").Value = "FORTY-SEVEN"
            UpLtrRs.Fields("M48").Value = "FORTY-EIGHT"
            UpLtrRs.Fields("M49").Value = "FORTY-NINE"
            UpLtrRs.Fields("M50").Value = "FIFTY"
            UpLtrRs.Fields("M51").Value = "FIFTY-ONE"
            UpLtrRs.Fields("M52").Value = "FIFTY-TWO"
            UpLtrRs.Fields("M53").Value = "FIFTY-THREE"
            UpLtrRs.Fields("M54").Value = "FIFTY-FOUR"
            UpLtrRs.Fields("M55").Value = "FIFTY-FIVE"
            UpLtrRs.Fields("M56").Value = "FIFTY-SIX"
            UpLtrRs.Fields("M57").Value = "FIFTY-SEVEN"
            UpLtrRs.Fields("M58").Value = "FIFTY-EIGHT"
            UpLtrRs.Fields("M59").Value = "FIFTY-NINE"
            UpLtrRs.Fields("M60").Value = "SIXTY"
            UpLtrRs.Fields("M61").Value = "SIXTY-ONE"
            UpLtrRs.Fields("M62").Value = "SIXTY-TWO"
            UpLtrRs.Fields("M63").Value = "SIXTY-THREE"
            UpLtrRs.Fields("M64").Value = "SIXTY-FOUR"
            UpLtrRs.Fields("M65").Value = "SIXTY-FIVE"
            UpLtrRs.Fields("M66").Value = "SIXTY-SIX"
            UpLtrRs.Fields("M67").Value = "SIXTY-SEVEN"
            UpLtrRs.Fields("M68").Value = "SIXTY-EIGHT"
            UpLtrRs.Fields("M69").Value = "SIXTY-NINE"
            UpLtrRs.Fields("M70").Value = "SEVENTY"
            UpLtrRs.Fields("M71").Value = "SEVENTY-ONE"
            UpLtrRs.Fields("M72").Value = "SEVENTY-TWO"
            UpLtrRs.Fields("M73").Value = "SEVENTY-THREE"
            UpLtrRs.Fields("M74").Value = "SEVENTY-FOUR"
            UpLtrRs.Fields("M75").Value = "SEVENTY-FIVE"
            UpLtrRs.Fields("M76").Value = "SEVENTY-SIX"
            UpLtrRs.Fields("M77").Value = "SEVENTY-SEVEN"
            UpLtrRs.Fields("M78").Value = "SEVENTY-EIGHT"
            UpLtrRs.Fields("M79").Value = "SEVENTY-NINE"
            UpLtrRs.Fields("M80").Value = "EIGHTY"
            UpLtrRs.Fields("M81").Value = "EIGHTY-ONE"
            UpLtrRs.Fields("M82").Value = "EIGHTY-TWO"
            UpLtrRs.Fields("M83").Value = "EIGHTY-THREE"
            UpLtrRs.Fields("M84").Value = "EIGHTY-FOUR"
            UpLtrRs.Fields("M85").Value = "EIGHTY-FIVE"
            UpLtrRs.Fields("M86").Value = "EIGHTY-SIX"
            UpLtrRs.Fields("M87").Value = "EIGHTY-SEVEN"
            UpLtrRs.Fields("M88").Value = "EIGHTY-EIGHT"
            UpLtrRs.Fields("M89").Value = "EIGHTY-NINE"
            UpLtrRs.Fields("M90").Value = "NINETY"
            UpLtrRs.Fields("M91").Value = "NINETY-ONE"
            UpLtrRs.Fields("M92").Value = "NINETY-TWO"
            UpLtrRs.Fields("M93").Value = "NINETY-THREE"
            UpLtrRs.Fields("M94").Value = "NINETY-FOUR"
            UpLtrRs.Fields("M95").Value = "NINETY-FIVE"
            UpLtrRs.Fields("M96").Value = "NINETY-SIX"
            UpLtrRs.Fields("M97").Value = "NINETY-SEVEN"
            UpLtrRs.Fields("M98").Value = "NINETY-EIGHT"
            UpLtrRs.Fields("M99").Value = "NINETY-NINE"
            ' Update stores the single row. The recordset and connection are then closed and
            ' released, so this call leaves no open handle on UPPERLTR.MDB.
            UpLtrRs.Update()
            UpLtrRs.Close()
            UpLtrConn.Close()
            UpLtrRs = Nothing
            UpLtrConn = Nothing


        End If
    End Sub

End Module
