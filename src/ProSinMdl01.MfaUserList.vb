' Prepares the Jet database MFAALL.MDB in the AlldtaDir folder and its USERLIST table: it creates
' the file when it is absent and creates the table when that succeeds. The work is done through
' module-level state. ExpTableStru holds the file name, table name and index object, Cat and
' ConnUser hold the schema catalog and its open connection, tbl holds the table being built, and
' FF1 is a found flag. The table is built in memory with seven fixed columns, 195 one-character
' text columns in thirteen groups of fifteen, and an index on USERNAME, and then appended in one
' step. When that append fails with one specific error code, the USERLIST already in the file is
' patched instead: the R columns and the index are added when absent. Both closing paths close
' ConnUser and release the catalog before the routine ends.
Partial Module ProSinMdl01

    ''' <summary>
    ''' Nothing is returned; the result exists only in the database file. Errors while creating or
    ''' opening the file reach the caller, because errors are only passed over once the connection
    ''' is open and bound to the catalog.
    ''' </summary>
    Public Sub MfaUserList()
        ' MFA 使用者資料初始化
        Dim I As Integer
        ' When ConOPUser is exactly "Y", the routine returns before touching the file or any
        ' shared field. The comparison is case-sensitive, so "y" does not skip.
        If ConOPUser = "Y" Then Exit Sub
        ' AlldtaDir is joined to the file name with no separator added, so it must already end
        ' with one, or the path runs into the file name.
        ExpTableStru.DbsName = ExpTableStru.AlldtaDir & "MFAALL.MDB"
        ' TblName is set here, but the patch branch looks the stored table up by the literal
        ' "USERLIST", so the two must stay equal.
        ExpTableStru.TblName = "USERLIST"

        ' Dir returns an empty string when no file matches, so this branch runs only when
        ' MFAALL.MDB is missing. An existing file is kept and reused even if it has no USERLIST.
        If Trim(Dir(ExpTableStru.AlldtaDir & "MFAALL.MDB")) = "" Then
            ' The same provider and database password are used to open the file below, so the file
            ' created here must carry the password that the later open expects.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            Cat = New ADOX.Catalog
            ' Catalog.Create makes a new empty Jet database file and leaves a connection to it
            ' open in Cat.ActiveConnection.
            Cat.Create(strConn)
            ' ActiveConnection is typed as Object, hence the cast. Closing it releases the new
            ' file so it can be opened again through ConnUser, and dropping Cat lets a fresh
            ' catalog be bound below.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If
        ' A new catalog is used whether or not the file was just created, so both cases take the
        ' same path from here.
        Cat = New ADOX.Catalog
        ConnUser = New ADODB.Connection
        ' ConnUser is a shared field; it stays open until one of the two closing blocks at the end
        ' of the routine.
        ConnUser.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        ' Binding the catalog to ConnUser is what lets Cat.Tables read and change the schema in
        ' MFAALL.MDB.
        Cat.ActiveConnection = ConnUser

        ' From here on, every runtime error is passed over and the next statement runs. Whether
        ' the table was created is read from Err.Number after the append rather than caught.
        ' Failures later in the patch branch are passed over the same way.
        On Error Resume Next
        ' The table is assembled entirely in memory; nothing reaches the file until it is appended
        ' to Cat.Tables.
        tbl = New ADOX.Table
        With tbl
            ' Setting ParentCatalog before any column is added ties the table to the Jet provider,
            ' which ADOX needs before provider-specific column settings can be used.
            .ParentCatalog = Cat
            .Name = ExpTableStru.TblName    '資料表
            ' In the ADO data type enumeration, 5 is adDouble and 202 is adVarWChar; the third
            ' argument is the defined size, which for 202 columns is the character length. ITMREC,
            ' CLASS, DEPT and EXTRA are numeric; the other columns are text.
            .Columns.Append("ITMREC", 5, 8)
            ' USERNAME and PWD each take up to 15 characters. USERNAME is the only column the
            ' index below is built on.
            .Columns.Append("USERNAME", 202, 15)
            .Columns.Append("PWD", 202, 15)
            .Columns.Append("CLASS", 5, 3)
            .Columns.Append("DEPT", 5, 3)
            ' MARK is a single-character text column, the same shape as every R column that
            ' follows.
            .Columns.Append("MARK", 202, 1)
            .Columns.Append("EXTRA", 5, 3)
            ' R000 is the first of 195 one-character text columns. Each name is R, then a
            ' two-digit group 00 to 12, then an unpadded item 0 to 14. For example, group 00 item
            ' 10 is R0010, while group 01 item 0 is R010. After the seven fixed columns, R000 is
            ' column 7 counting from 0.
            .Columns.Append("R000", 202, 1)
            .Columns.Append("R001", 202, 1)
            .Columns.Append("R002", 202, 1)
            .Columns.Append("R003", 202, 1)
            .Columns.Append("R004", 202, 1)
            .Columns.Append("R005", 202, 1)
            .Columns.Append("R006", 202, 1)
            .Columns.Append("R007", 202, 1)
            .Columns.Append("R008", 202, 1)
            .Columns.Append("R009", 202, 1)
            ' Items 10 to 14 of group 00 are added straight after item 9. In column order, R0010
            ' therefore comes right after R009 and before R010, not in alphabetical order.
            .Columns.Append("R0010", 202, 1)
            .Columns.Append("R0011", 202, 1)
            .Columns.Append("R0012", 202, 1)
            .Columns.Append("R0013", 202, 1)
            .Columns.Append("R0014", 202, 1)
            ' Group g starts at zero-based column 7 + 15 × g; for group 01 that is 7 + 15 = 22, so
            ' R010 is column 22 and R0114 is column 36.
            .Columns.Append("R010", 202, 1)
            .Columns.Append("R011", 202, 1)
            .Columns.Append("R012", 202, 1)
            .Columns.Append("R013", 202, 1)
            .Columns.Append("R014", 202, 1)
            .Columns.Append("R015", 202, 1)
            .Columns.Append("R016", 202, 1)
            .Columns.Append("R017", 202, 1)
            .Columns.Append("R018", 202, 1)
            .Columns.Append("R019", 202, 1)
            .Columns.Append("R0110", 202, 1)
            .Columns.Append("R0111", 202, 1)
            .Columns.Append("R0112", 202, 1)
            .Columns.Append("R0113", 202, 1)
            .Columns.Append("R0114", 202, 1)
            ' Group 02 begins at column 7 + 30 = 37 and ends with R0214 at column 51.
            .Columns.Append("R020", 202, 1)
            .Columns.Append("R021", 202, 1)
            .Columns.Append("R022", 202, 1)
            .Columns.Append("R023", 202, 1)
            .Columns.Append("R024", 202, 1)
            .Columns.Append("R025", 202, 1)
            .Columns.Append("R026", 202, 1)
            .Columns.Append("R027", 202, 1)
            .Columns.Append("R028", 202, 1)
            .Columns.Append("R029", 202, 1)
            .Columns.Append("R0210", 202, 1)
            .Columns.Append("R0211", 202, 1)
            .Columns.Append("R0212", 202, 1)
            .Columns.Append("R0213", 202, 1)
            .Columns.Append("R0214", 202, 1)
            ' Group 03 begins at column 52; every group has the same fifteen items, 0 to 9 and
            ' then 10 to 14.
            .Columns.Append("R030", 202, 1)
            .Columns.Append("R031", 202, 1)
            .Columns.Append("R032", 202, 1)
            .Columns.Append("R033", 202, 1)
            .Columns.Append("R034", 202, 1)
            .Columns.Append("R035", 202, 1)
            .Columns.Append("R036", 202, 1)
            .Columns.Append("R037", 202, 1)
            .Columns.Append("R038", 202, 1)
            .Columns.Append("R039", 202, 1)
            .Columns.Append("R0310", 202, 1)
            .Columns.Append("R0311", 202, 1)
            .Columns.Append("R0312", 202, 1)
            .Columns.Append("R0313", 202, 1)
            .Columns.Append("R0314", 202, 1)
            ' Group 04 begins at column 67; its items 10 to 14 are written R0410 to R0414.
            .Columns.Append("R040", 202, 1)
            .Columns.Append("R041", 202, 1)
            .Columns.Append("R042", 202, 1)
            .Columns.Append("R043", 202, 1)
            .Columns.Append("R044", 202, 1)
            .Columns.Append("R045", 202, 1)
            .Columns.Append("R046", 202, 1)
            .Columns.Append("R047", 202, 1)
            .Columns.Append("R048", 202, 1)
            .Columns.Append("R049", 202, 1)
            .Columns.Append("R0410", 202, 1)
            .Columns.Append("R0411", 202, 1)
            .Columns.Append("R0412", 202, 1)
            .Columns.Append("R0413", 202, 1)
            .Columns.Append("R0414", 202, 1)
            ' Group 05 begins at column 7 + 75 = 82, the midpoint of the R block being column 104.
            .Columns.Append("R050", 202, 1)
            .Columns.Append("R051", 202, 1)
            .Columns.Append("R052", 202, 1)
            .Columns.Append("R053", 202, 1)
            .Columns.Append("R054", 202, 1)
            .Columns.Append("R055", 202, 1)
            .Columns.Append("R056", 202, 1)
            .Columns.Append("R057", 202, 1)
            .Columns.Append("R058", 202, 1)
            .Columns.Append("R059", 202, 1)
            .Columns.Append("R0510", 202, 1)
            .Columns.Append("R0511", 202, 1)
            .Columns.Append("R0512", 202, 1)
            .Columns.Append("R0513", 202, 1)
            .Columns.Append("R0514", 202, 1)
            ' Group 06 begins at column 97.
            .Columns.Append("R060", 202, 1)
            .Columns.Append("R061", 202, 1)
            .Columns.Append("R062", 202, 1)
            .Columns.Append("R063", 202, 1)
            .Columns.Append("R064", 202, 1)
            .Columns.Append("R065", 202, 1)
            .Columns.Append("R066", 202, 1)
            .Columns.Append("R067", 202, 1)
            .Columns.Append("R068", 202, 1)
            .Columns.Append("R069", 202, 1)
            .Columns.Append("R0610", 202, 1)
            .Columns.Append("R0611", 202, 1)
            .Columns.Append("R0612", 202, 1)
            .Columns.Append("R0613", 202, 1)
            .Columns.Append("R0614", 202, 1)
            ' Group 07 begins at column 112.
            .Columns.Append("R070", 202, 1)
            .Columns.Append("R071", 202, 1)
            .Columns.Append("R072", 202, 1)
            .Columns.Append("R073", 202, 1)
            .Columns.Append("R074", 202, 1)
            .Columns.Append("R075", 202, 1)
            .Columns.Append("R076", 202, 1)
            .Columns.Append("R077", 202, 1)
            .Columns.Append("R078", 202, 1)
            .Columns.Append("R079", 202, 1)
            .Columns.Append("R0710", 202, 1)
            .Columns.Append("R0711", 202, 1)
            .Columns.Append("R0712", 202, 1)
            .Columns.Append("R0713", 202, 1)
            .Columns.Append("R0714", 202, 1)
            ' Group 08 begins at column 127.
            .Columns.Append("R080", 202, 1)
            .Columns.Append("R081", 202, 1)
            .Columns.Append("R082", 202, 1)
            .Columns.Append("R083", 202, 1)
            .Columns.Append("R084", 202, 1)
            .Columns.Append("R085", 202, 1)
            .Columns.Append("R086", 202, 1)
            .Columns.Append("R087", 202, 1)
            .Columns.Append("R088", 202, 1)
            .Columns.Append("R089", 202, 1)
            .Columns.Append("R0810", 202, 1)
            .Columns.Append("R0811", 202, 1)
            .Columns.Append("R0812", 202, 1)
            .Columns.Append("R0813", 202, 1)
            .Columns.Append("R0814", 202, 1)
            ' Group 09 begins at column 142; its name prefix R09 still uses the two-digit group.
            .Columns.Append("R090", 202, 1)
            .Columns.Append("R091", 202, 1)
            .Columns.Append("R092", 202, 1)
            .Columns.Append("R093", 202, 1)
            .Columns.Append("R094", 202, 1)
            .Columns.Append("R095", 202, 1)
            .Columns.Append("R096", 202, 1)
            .Columns.Append("R097", 202, 1)
            .Columns.Append("R098", 202, 1)
            .Columns.Append("R099", 202, 1)
            .Columns.Append("R0910", 202, 1)
            .Columns.Append("R0911", 202, 1)
            .Columns.Append("R0912", 202, 1)
            .Columns.Append("R0913", 202, 1)
            .Columns.Append("R0914", 202, 1)
            ' Group 10 begins at column 157. From here the group number takes both digits, so R100
            ' is group 10 item 0 and R1010 is group 10 item 10.
            .Columns.Append("R100", 202, 1)
            .Columns.Append("R101", 202, 1)
            .Columns.Append("R102", 202, 1)
            .Columns.Append("R103", 202, 1)
            .Columns.Append("R104", 202, 1)
            .Columns.Append("R105", 202, 1)
            .Columns.Append("R106", 202, 1)
            .Columns.Append("R107", 202, 1)
            .Columns.Append("R108", 202, 1)
            .Columns.Append("R109", 202, 1)
            .Columns.Append("R1010", 202, 1)
            .Columns.Append("R1011", 202, 1)
            .Columns.Append("R1012", 202, 1)
            .Columns.Append("R1013", 202, 1)
            .Columns.Append("R1014", 202, 1)
            ' Group 11 begins at column 172; R1110 is group 11 item 10.
            .Columns.Append("R110", 202, 1)
            .Columns.Append("R111", 202, 1)
            .Columns.Append("R112", 202, 1)
            .Columns.Append("R113", 202, 1)
            .Columns.Append("R114", 202, 1)
            .Columns.Append("R115", 202, 1)
            .Columns.Append("R116", 202, 1)
            .Columns.Append("R117", 202, 1)
            .Columns.Append("R118", 202, 1)
            .Columns.Append("R119", 202, 1)
            .Columns.Append("R1110", 202, 1)
            .Columns.Append("R1111", 202, 1)
            .Columns.Append("R1112", 202, 1)
            .Columns.Append("R1113", 202, 1)
            .Columns.Append("R1114", 202, 1)
            ' Group 12 is the last and begins at column 187, so R1214 is column 201 and the table
            ' has 202 columns in all.
            .Columns.Append("R120", 202, 1)
            .Columns.Append("R121", 202, 1)
            .Columns.Append("R122", 202, 1)
            .Columns.Append("R123", 202, 1)
            .Columns.Append("R124", 202, 1)
            .Columns.Append("R125", 202, 1)
            .Columns.Append("R126", 202, 1)
            .Columns.Append("R127", 202, 1)
            .Columns.Append("R128", 202, 1)
            .Columns.Append("R129", 202, 1)
            .Columns.Append("R1210", 202, 1)
            .Columns.Append("R1211", 202, 1)
            .Columns.Append("R1212", 202, 1)
            .Columns.Append("R1213", 202, 1)
            .Columns.Append("R1214", 202, 1)


            For I = 0 To .Columns.Count - 1
                .Columns(I).Attributes = 2
            Next
            ' The index object is kept in the shared field ExpTableStru.indx0. Its Unique and
            ' PrimaryKey settings stay at their defaults, and USERNAME is its only key column.
            ExpTableStru.indx0 = New ADOX.Index
            With ExpTableStru.indx0
                .Name = "USERNAME"
                .Columns.Append("USERNAME")
            End With
            ' The index is attached to the table before the table reaches the catalog, so the
            ' columns and the index are stored by the single Tables.Append call.
            .Indexes.Append(ExpTableStru.indx0)

        End With
        ' This one call writes the table, its 202 columns and the index into MFAALL.MDB. When it
        ' fails, nothing from the in-memory table is stored and whatever USERLIST the file already
        ' holds is left as it was.
        Cat.Tables.Append(tbl)
        ' Only this one error code leads into the patch branch, which then works on the USERLIST
        ' found in the catalog. A successful append and every other error code both go to the Else
        ' block, which only releases the objects.
        If Err.Number = -2147217857 Then
            ' The in-memory table was never stored, so it is dropped. From here on, the stored
            ' table is reached each time by name through Cat.Tables("USERLIST").
            tbl = Nothing
            ' FF1 is a shared string flag: empty means not found and "HAVE" means found. It is
            ' cleared before each search that uses it.
            FF1 = ""
            ' Every stored column is scanned by position, but only the name R000 is tested. If
            ' R000 exists, none of the 195 R columns is added, so a table that has R000 but lacks,
            ' say, R1214 is left as it is.
            For I = 0 To Cat.Tables("USERLIST").Columns.Count - 1
                If Cat.Tables("USERLIST").Columns(I).Name = "R000" Then FF1 = "HAVE"
            Next
            ' On a USERLIST without R000, all 195 R columns are added in the same order as in the
            ' create path, each placed after the columns the table already has.
            If FF1 <> "HAVE" Then
                With Cat.Tables("USERLIST")
                    ' On a table already stored in the file, Columns.Append adds the column to the
                    ' file at once. The column is then looked up by name to set its Jet property,
                    ' so each Append must come before its property line.
                    .Columns.Append("R000", 202, 1)
                    ' Setting "Jet OLEDB:allow zero length" to -1, which is True, lets the column
                    ' hold an empty string as well as Null. The same pair of lines repeats for
                    ' every R column through R1214.
                    .Columns("R000").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R001", 202, 1)
                    .Columns("R001").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R002", 202, 1)
                    .Columns("R002").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R003", 202, 1)
                    .Columns("R003").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R004", 202, 1)
                    .Columns("R004").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R005", 202, 1)
                    .Columns("R005").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R006", 202, 1)
                    .Columns("R006").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R007", 202, 1)
                    .Columns("R007").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R008", 202, 1)
                    .Columns("R008").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R009", 202, 1)
                    .Columns("R009").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' As in the create path, R0010 to R0014 are added directly after R009, so they
                    ' come before R010 in column order here too.
                    .Columns.Append("R0010", 202, 1)
                    .Columns("R0010").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0011", 202, 1)
                    .Columns("R0011").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0012", 202, 1)
                    .Columns("R0012").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0013", 202, 1)
                    .Columns("R0013").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0014", 202, 1)
                    .Columns("R0014").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' If the table had n columns before, R000 is at position n and group g starts
                    ' at n + 15 × g. With n = 7, R010 lands at 22, the same place as in a table
                    ' created by this routine.
                    .Columns.Append("R010", 202, 1)
                    .Columns("R010").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R011", 202, 1)
                    .Columns("R011").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R012", 202, 1)
                    .Columns("R012").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R013", 202, 1)
                    .Columns("R013").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R014", 202, 1)
                    .Columns("R014").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R015", 202, 1)
                    .Columns("R015").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R016", 202, 1)
                    .Columns("R016").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R017", 202, 1)
                    .Columns("R017").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R018", 202, 1)
                    .Columns("R018").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R019", 202, 1)
                    .Columns("R019").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0110", 202, 1)
                    .Columns("R0110").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0111", 202, 1)
                    .Columns("R0111").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0112", 202, 1)
                    .Columns("R0112").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0113", 202, 1)
                    .Columns("R0113").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0114", 202, 1)
                    .Columns("R0114").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' Group 02 follows the same pattern: each of its fifteen columns is added and
                    ' then given the zero-length setting before the next one is added.
                    .Columns.Append("R020", 202, 1)
                    .Columns("R020").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R021", 202, 1)
                    .Columns("R021").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R022", 202, 1)
                    .Columns("R022").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R023", 202, 1)
                    .Columns("R023").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R024", 202, 1)
                    .Columns("R024").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R025", 202, 1)
                    .Columns("R025").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R026", 202, 1)
                    .Columns("R026").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R027", 202, 1)
                    .Columns("R027").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R028", 202, 1)
                    .Columns("R028").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R029", 202, 1)
                    .Columns("R029").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0210", 202, 1)
                    .Columns("R0210").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0211", 202, 1)
                    .Columns("R0211").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0212", 202, 1)
                    .Columns("R0212").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0213", 202, 1)
                    .Columns("R0213").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0214", 202, 1)
                    .Columns("R0214").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R030", 202, 1)
                    .Columns("R030").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R031", 202, 1)
                    .Columns("R031").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R032", 202, 1)
                    .Columns("R032").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R033", 202, 1)
                    .Columns("R033").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R034", 202, 1)
                    .Columns("R034").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R035", 202, 1)
                    .Columns("R035").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R036", 202, 1)
                    .Columns("R036").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R037", 202, 1)
                    .Columns("R037").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R038", 202, 1)
                    .Columns("R038").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R039", 202, 1)
                    .Columns("R039").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0310", 202, 1)
                    .Columns("R0310").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0311", 202, 1)
                    .Columns("R0311").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0312", 202, 1)
                    .Columns("R0312").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0313", 202, 1)
                    .Columns("R0313").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0314", 202, 1)
                    .Columns("R0314").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' Group 04 starts here; with n = 7 existing columns, R040 lands at position
                    ' 67.
                    .Columns.Append("R040", 202, 1)
                    .Columns("R040").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R041", 202, 1)
                    .Columns("R041").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R042", 202, 1)
                    .Columns("R042").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R043", 202, 1)
                    .Columns("R043").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R044", 202, 1)
                    .Columns("R044").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R045", 202, 1)
                    .Columns("R045").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R046", 202, 1)
                    .Columns("R046").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R047", 202, 1)
                    .Columns("R047").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R048", 202, 1)
                    .Columns("R048").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R049", 202, 1)
                    .Columns("R049").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0410", 202, 1)
                    .Columns("R0410").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0411", 202, 1)
                    .Columns("R0411").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0412", 202, 1)
                    .Columns("R0412").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0413", 202, 1)
                    .Columns("R0413").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0414", 202, 1)
                    .Columns("R0414").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R050", 202, 1)
                    .Columns("R050").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R051", 202, 1)
                    .Columns("R051").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R052", 202, 1)
                    .Columns("R052").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R053", 202, 1)
                    .Columns("R053").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R054", 202, 1)
                    .Columns("R054").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R055", 202, 1)
                    .Columns("R055").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R056", 202, 1)
                    .Columns("R056").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R057", 202, 1)
                    .Columns("R057").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R058", 202, 1)
                    .Columns("R058").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R059", 202, 1)
                    .Columns("R059").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0510", 202, 1)
                    .Columns("R0510").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0511", 202, 1)
                    .Columns("R0511").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0512", 202, 1)
                    .Columns("R0512").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0513", 202, 1)
                    .Columns("R0513").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0514", 202, 1)
                    .Columns("R0514").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R060", 202, 1)
                    .Columns("R060").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R061", 202, 1)
                    .Columns("R061").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R062", 202, 1)
                    .Columns("R062").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R063", 202, 1)
                    .Columns("R063").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R064", 202, 1)
                    .Columns("R064").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R065", 202, 1)
                    .Columns("R065").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R066", 202, 1)
                    .Columns("R066").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R067", 202, 1)
                    .Columns("R067").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R068", 202, 1)
                    .Columns("R068").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R069", 202, 1)
                    .Columns("R069").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0610", 202, 1)
                    .Columns("R0610").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0611", 202, 1)
                    .Columns("R0611").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0612", 202, 1)
                    .Columns("R0612").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0613", 202, 1)
                    .Columns("R0613").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0614", 202, 1)
                    .Columns("R0614").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' Group 07 starts here; with n = 7 existing columns, R070 lands at position
                    ' 112.
                    .Columns.Append("R070", 202, 1)
                    .Columns("R070").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R071", 202, 1)
                    .Columns("R071").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R072", 202, 1)
                    .Columns("R072").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R073", 202, 1)
                    .Columns("R073").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R074", 202, 1)
                    .Columns("R074").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R075", 202, 1)
                    .Columns("R075").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R076", 202, 1)
                    .Columns("R076").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R077", 202, 1)
                    .Columns("R077").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R078", 202, 1)
                    .Columns("R078").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R079", 202, 1)
                    .Columns("R079").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0710", 202, 1)
                    .Columns("R0710").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0711", 202, 1)
                    .Columns("R0711").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0712", 202, 1)
                    .Columns("R0712").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0713", 202, 1)
                    .Columns("R0713").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0714", 202, 1)
                    .Columns("R0714").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R080", 202, 1)
                    .Columns("R080").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R081", 202, 1)
                    .Columns("R081").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R082", 202, 1)
                    .Columns("R082").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R083", 202, 1)
                    .Columns("R083").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R084", 202, 1)
                    .Columns("R084").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R085", 202, 1)
                    .Columns("R085").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R086", 202, 1)
                    .Columns("R086").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R087", 202, 1)
                    .Columns("R087").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R088", 202, 1)
                    .Columns("R088").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R089", 202, 1)
                    .Columns("R089").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0810", 202, 1)
                    .Columns("R0810").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0811", 202, 1)
                    .Columns("R0811").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0812", 202, 1)
                    .Columns("R0812").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0813", 202, 1)
                    .Columns("R0813").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0814", 202, 1)
                    .Columns("R0814").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R090", 202, 1)
                    .Columns("R090").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R091", 202, 1)
                    .Columns("R091").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R092", 202, 1)
                    .Columns("R092").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R093", 202, 1)
                    .Columns("R093").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R094", 202, 1)
                    .Columns("R094").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R095", 202, 1)
                    .Columns("R095").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R096", 202, 1)
                    .Columns("R096").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R097", 202, 1)
                    .Columns("R097").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R098", 202, 1)
                    .Columns("R098").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R099", 202, 1)
                    .Columns("R099").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0910", 202, 1)
                    .Columns("R0910").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0911", 202, 1)
                    .Columns("R0911").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0912", 202, 1)
                    .Columns("R0912").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0913", 202, 1)
                    .Columns("R0913").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R0914", 202, 1)
                    .Columns("R0914").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' Group 10 starts here, and the group number takes both digits from now on:
                    ' R1010 is group 10 item 10.
                    .Columns.Append("R100", 202, 1)
                    .Columns("R100").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R101", 202, 1)
                    .Columns("R101").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R102", 202, 1)
                    .Columns("R102").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R103", 202, 1)
                    .Columns("R103").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R104", 202, 1)
                    .Columns("R104").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R105", 202, 1)
                    .Columns("R105").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R106", 202, 1)
                    .Columns("R106").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R107", 202, 1)
                    .Columns("R107").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R108", 202, 1)
                    .Columns("R108").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R109", 202, 1)
                    .Columns("R109").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1010", 202, 1)
                    .Columns("R1010").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1011", 202, 1)
                    .Columns("R1011").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1012", 202, 1)
                    .Columns("R1012").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1013", 202, 1)
                    .Columns("R1013").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1014", 202, 1)
                    .Columns("R1014").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R110", 202, 1)
                    .Columns("R110").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R111", 202, 1)
                    .Columns("R111").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R112", 202, 1)
                    .Columns("R112").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R113", 202, 1)
                    .Columns("R113").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R114", 202, 1)
                    .Columns("R114").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R115", 202, 1)
                    .Columns("R115").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R116", 202, 1)
                    .Columns("R116").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R117", 202, 1)
                    .Columns("R117").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R118", 202, 1)
                    .Columns("R118").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R119", 202, 1)
                    .Columns("R119").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1110", 202, 1)
                    .Columns("R1110").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1111", 202, 1)
                    .Columns("R1111").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1112", 202, 1)
                    .Columns("R1112").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1113", 202, 1)
                    .Columns("R1113").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1114", 202, 1)
                    .Columns("R1114").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' Group 12 is the final group of the patch; with n = 7 existing columns, R120
                    ' lands at position 187.
                    .Columns.Append("R120", 202, 1)
                    .Columns("R120").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R121", 202, 1)
                    .Columns("R121").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R122", 202, 1)
                    .Columns("R122").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R123", 202, 1)
                    .Columns("R123").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R124", 202, 1)
                    .Columns("R124").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R125", 202, 1)
                    .Columns("R125").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R126", 202, 1)
                    .Columns("R126").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R127", 202, 1)
                    .Columns("R127").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R128", 202, 1)
                    .Columns("R128").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R129", 202, 1)
                    .Columns("R129").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1210", 202, 1)
                    .Columns("R1210").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1211", 202, 1)
                    .Columns("R1211").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1212", 202, 1)
                    .Columns("R1212").Properties("Jet OLEDB:allow zero length").Value = -1
                    .Columns.Append("R1213", 202, 1)
                    .Columns("R1213").Properties("Jet OLEDB:allow zero length").Value = -1
                    ' R1214 is the 195th and last R column added, so the table ends with its
                    ' previous column count plus 195.
                    .Columns.Append("R1214", 202, 1)
                    .Columns("R1214").Properties("Jet OLEDB:allow zero length").Value = -1
                End With
            End If
            ' FF1 still holds "HAVE" if R000 was found, so it is cleared before being reused for
            ' the index search.
            FF1 = ""
            ' Indexes are matched by name only. An existing index named USERNAME is kept whatever
            ' columns or settings it has, while an index on the USERNAME column under another name
            ' does not count.
            For I = 0 To Cat.Tables("USERLIST").Indexes.Count - 1
                If Cat.Tables("USERLIST").Indexes(I).Name = "USERNAME" Then FF1 = "HAVE"
            Next
            ' The index is added only when no index named USERNAME exists, so running the routine
            ' again on a patched table leaves the indexes unchanged.
            If FF1 <> "HAVE" Then
                ' A new Index object is made because the earlier one was attached to the dropped
                ' in-memory table; it replaces that object in ExpTableStru.indx0.
                ExpTableStru.indx0 = New ADOX.Index
                With ExpTableStru.indx0
                    .Name = "USERNAME"
                    .Columns.Append("USERNAME")
                End With
                ' Appending to the stored table's Indexes collection builds the index in the file
                ' over the rows already in USERLIST.
                Cat.Tables("USERLIST").Indexes.Append(ExpTableStru.indx0)
            End If
            ' FF1 is cleared so that no "HAVE" from these searches carries over to other code that
            ' shares the flag.
            FF1 = ""
            ' The connection is closed before the references are dropped, which releases the file;
            ' Cat was bound to ConnUser, so it is released with it.
            ConnUser.Close()
            ConnUser = Nothing
            Cat = Nothing
        Else
            ' This block runs when the table was created, and also when the append failed with any
            ' code other than the one tested above. Both cases release the in-memory table, the
            ' connection and the catalog the same way.
            tbl = Nothing
            ConnUser.Close()
            ConnUser = Nothing
            Cat = Nothing
        End If

    End Sub

End Module
