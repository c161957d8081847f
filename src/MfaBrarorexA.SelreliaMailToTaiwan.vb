' Creates or extends a password-protected Jet database for one order and adds a single table to it
' through ADOX, using only module-level variables that the caller sets before each call. Control
' runs in a fixed sequence. It makes sure the folder exists, deletes the order's file when a fresh
' start is asked for, and creates the file with ADOX only when it is missing. It then opens an
' ADODB connection with the same password and binds a new catalog to it. Seven layout names in
' CreTwTable, handled by six nested branches, choose how the table is built in memory, made
' nullable, indexed, appended and released together with the connection. Any error raised while
' the table is built closes the connection and passes the same error on to the caller.
Partial Module MfaBrarorexA

    ''' <summary>
    ''' Builds or reuses the per-order database file C:\MAILTOTAIWAN\&lt;MAODR&gt;.MDB and adds one
    ''' table to it. CreTwTable picks the table's layout. All inputs and working objects are
    ''' module-level. MAODR names the file, PSWD is the database password, and OLDNEW set to "BEGIN"
    ''' asks for a fresh file. The table name comes from MAODR, a fixed text, PINO2, PLODR, PMODR or
    ''' PMBOM, depending on the layout. Each call adds at most one table, so putting several layouts
    ''' into one file takes one call per layout.
    ''' </summary>
    Public Sub SelreliaMailToTaiwan()

        ' MkDir raises an error when the folder already exists, so it is called only when Dir
        ' finds nothing under that name.
        If Trim(Dir("C:\MAILTOTAIWAN", FileAttribute.Directory)) = "" Then

            ' The folder is a fixed path at the root of drive C, so every order file from every
            ' call ends up in this one place. Dir with FileAttribute.Directory matches folders and
            ' ordinary files alike. Any entry named MAILTOTAIWAN at the root, whether a folder or
            ' a file, therefore skips MkDir.
            MkDir("C:\MAILTOTAIWAN")

        End If

        ' There is one file per order. With MAODR = "A123" the path is C:\MAILTOTAIWAN\A123.MDB,
        ' and every table created for that order lands in that same file.
        DbsName = "C:\MAILTOTAIWAN\" & MAODR & ".MDB"

        ' "BEGIN" starts the order's file over and drops tables left from an earlier run. Any
        ' other value keeps the existing file and adds to it.
        If OLDNEW = "BEGIN" Then

            ' Kill raises an error when the file does not exist, so it runs only after Dir has
            ' found the file. On the first "BEGIN" for an order that has never been written,
            ' nothing is deleted and the code goes straight on to clear OLDNEW.
            If Trim(Dir(DbsName)) <> "" Then

                ' Kill raises an error while the file is still open, for example in Access or
                ' through a connection that was not closed. This is why every branch below closes
                ' its connection once the table is written.
                Kill(DbsName)

            End If

            ' Clearing OLDNEW here makes later calls in the same run reuse the new file
            ' instead of deleting it again. OLDNEW is cleared whether or not a file was
            ' there to delete.
            OLDNEW = ""

        End If


        ' A new file is made only when none exists. An existing file, kept because OLDNEW was not
        ' "BEGIN", is opened as it is and gets one more table.
        If Trim(Dir(DbsName)) = "" Then

            '//創建資料庫
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"

            ' Catalog.Create raises an error if the target file already exists, which is why this
            ' block sits behind the Dir test. This catalog is used only to create the file. A
            ' second catalog, bound to CatConn, does the table work further down.
            Cat = New ADOX.Catalog

            ' Create writes an empty Jet 4 database. The Jet OLEDB:Database Password property in
            ' strConn protects it with PSWD, so the open further down must pass the same password.
            Cat.Create(strConn)

            ' Create leaves the catalog's ActiveConnection open on the new file. ActiveConnection
            ' is typed as Object, so it is cast to ADODB.Connection to reach Close. Once it is
            ' closed, nothing holds the file when CatConn opens it below, and a new file and a
            ' reused file follow the same path from here on.
            CType(Cat.ActiveConnection, ADODB.Connection).Close()

            ' Releasing the creation catalog keeps it apart from the catalog used next, which is a
            ' separate object bound to the explicitly opened connection.
            Cat = Nothing

        End If


        '//打開一個連接
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"


        ' A fresh catalog is made on every call. Each layout branch ends by setting Cat to
        ' Nothing, so no catalog carries over from a call that wrote its table.
        Cat = New ADOX.Catalog

        ' The catalog works through an explicitly opened connection, so each branch can close it
        ' after writing its table and free the file for Kill on a later "BEGIN" call.
        CatConn = New ADODB.Connection

        ' The password must match the one the file was created with. A file reused from a run with
        ' a different PSWD fails to open here.
        CatConn.Open("Provider=Microsoft.Jet.Oledb.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")

        ' Tables appended to Cat are written into the file behind CatConn.
        Cat.ActiveConnection = CatConn


        ' Every layout branch runs the same steps in the same order. It sets ParentCatalog, names
        ' the table, appends the columns and marks each one nullable. Then it adds the indexes,
        ' appends the table to the catalog and closes the connection. If a reused file already
        ' holds a table of the chosen name, Cat.Tables.Append raises an error and the steps after
        ' it in this method do not run.
        Try
        ' CreTwTable is compared with fixed text values. The tests are nested If/Else rather than
        ' ElseIf, so the first match wins and at most one branch runs per call. Everything from
        ' here to the end of the branches lies inside the Try. An error from any Columns.Append,
        ' Indexes.Append or Tables.Append therefore reaches the Catch, which closes CatConn and
        ' rethrows.
        If CreTwTable = "MATALL" Then

            ' The materials table is named after the order itself, the same text as the file name.
            TblName = MAODR

            ' tbl is module-level, so each branch starts with a new Table object instead of the
            ' one from an earlier call. That earlier object has already been appended to the file
            ' and released.
            tbl = New ADOX.Table

            ' Every column and index call inside this With acts on the in-memory table only. The
            ' catalog is touched once, at Cat.Tables.Append after End With.
            With tbl

                ' ParentCatalog ties the new table to this file's provider before any column is
                ' added. Provider-specific column properties can be reached only once it is set.
                .ParentCatalog = Cat

                ' The name has to be set before Cat.Tables.Append, which writes the table under
                ' it. Jet rejects table names longer than 64 characters or ones that contain a
                ' period, an exclamation mark or square brackets, so such an order number fails
                ' when the table is written.
                .Name = TblName

                ' Only adVarWChar columns use the size argument, as the maximum number of
                ' characters of a Jet Text field. For adInteger (Long Integer) and adDate the type
                ' fixes the storage, so sizes such as 8, 10 or 11 limit nothing. Every adInteger
                ' column holds whole numbers between -2,147,483,648 and 2,147,483,647.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 8)
                ' Jet rejects text longer than the declared size, here 22 characters, when a row
                ' is inserted; it does not cut the value short.
                .Columns.Append("MATNBR", ADOX.DataTypeEnum.adVarWChar, 22)

                ' NBR gets no index in this layout, although the LODR, PLODR and PMODR layouts
                ' index a column of the same name and size.
                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                ' OURNBR is indexed in every layout that has it: this one, LODR, PLODR and PMODR,
                ' and PMBOM.
                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                ' GMODELNBR and GMAKENBR allow 30 characters, more than the 22 of MATNBR, NBR and
                ' OURNBR. A value that fits here can be too long for those narrower columns.
                .Columns.Append("GMODELNBR", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("GMAKENBR", ADOX.DataTypeEnum.adVarWChar, 30)
                ' BRAND and YEA keep the same 15-character size in the LODR-style layouts, so a
                ' value from one table fits the other.
                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                ' DESCODE is 8 characters and indexed below. CODE1TO3 has the same size but no
                ' index.
                .Columns.Append("DESCODE", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("CODE1TO3", ADOX.DataTypeEnum.adVarWChar, 8)
                ' MATCODE is the 11th column appended. The 25 MATNME columns follow as the 12th to
                ' 36th.
                .Columns.Append("MATCODE", ADOX.DataTypeEnum.adVarWChar, 30)

                ' MATNME01 to MATNME25 are 25 separate 30-character columns. Anything that fills
                ' them by number has to stay within 01 to 25 and keep the two-digit form.
                .Columns.Append("MATNME01", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME02", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME03", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME04", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME05", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME06", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME07", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME08", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME09", ADOX.DataTypeEnum.adVarWChar, 30)
                ' In append order MATNMEnn is column 11 + nn. For nn = 10 that gives the 21st
                ' column, and for nn = 25 it gives the 36th.
                .Columns.Append("MATNME10", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME11", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME12", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME13", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME14", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME15", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME16", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME17", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME18", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME19", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME20", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME21", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME22", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME23", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME24", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("MATNME25", ADOX.DataTypeEnum.adVarWChar, 30)
                ' MLEN to THIG are nine Long Integer columns, the 37th to 45th appended. A value
                ' written to them keeps no fractional part.
                .Columns.Append("MLEN", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("MWID", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("MHIG", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("GLEN", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("GWID", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("GHIG", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("TLEN", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("TWID", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("THIG", ADOX.DataTypeEnum.adInteger, 10)

                .Columns.Append("MANW", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("MAGW", ADOX.DataTypeEnum.adInteger, 10)
                ' MACST and NOWCST are Long Integer like the other numeric columns here, so they
                ' carry whole numbers only.
                .Columns.Append("MACST", ADOX.DataTypeEnum.adInteger, 10)
                .Columns.Append("NOWCST", ADOX.DataTypeEnum.adInteger, 10)
                ' MODELKIND, MODELSTATUS, CMBMODEL, CMBMODESTAT and CACTYPE take exactly one
                ' character each. CMDMODENBR among them is the only wide column in this run, at 30
                ' characters.
                .Columns.Append("MODELKIND", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("MODELSTATUS", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CMBMODEL", ADOX.DataTypeEnum.adVarWChar, 1)
                ' The name is spelled CMDMODENBR, unlike CMBMODEL and CMBMODESTAT next to it. Code
                ' that reads or writes it must use this exact spelling.
                .Columns.Append("CMDMODENBR", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("CMBMODESTAT", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CACTYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                ' PUNIT is 5 characters, the same size as PUNIT in the LODR, PLODR, PMODR and
                ' PMBOM layouts, so a value fits in any of these tables.
                .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                ' ATTR is the only column in this layout that allows exactly two characters.
                .Columns.Append("ATTR", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("STEP", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("LSTEP", ADOX.DataTypeEnum.adVarWChar, 1)
                ' UPNBR has the same 22-character width as MATNBR, so any value that fits MATNBR
                ' also fits here.
                .Columns.Append("UPNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("USTEP", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("PH", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("MAMK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CHKOK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("CHKOKB", ADOX.DataTypeEnum.adVarWChar, 1)
                ' ACQ is the 67th column appended and opens a block of eleven Long Integer columns
                ' that ends with BADQ, the 77th.
                .Columns.Append("ACQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("PACQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("STKQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("OPSTKQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("NMRPSTQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("AVSTKQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("AVRESQ", ADOX.DataTypeEnum.adInteger, 11)
                ' ODRQ here has the same Long Integer type as ODRQ in the LODR-style layouts, so a
                ' value fits in both.
                .Columns.Append("ODRQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("BEODRQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("PBODQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("BADQ", ADOX.DataTypeEnum.adInteger, 11)
                ' LINDTE, LODTE and RTNDTE are Jet Date/Time fields, and the size argument has no
                ' effect on them.
                .Columns.Append("LINDTE", ADOX.DataTypeEnum.adDate, 10)

                ' LSTKQ is the 79th column appended and comes right after the date column LINDTE.
                .Columns.Append("LSTKQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("HSTKQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("SRESQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("LPHQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("OUTQ", ADOX.DataTypeEnum.adInteger, 11)
                ' LODTE, like LINDTE and RTNDTE, stores a date and a time together. A value
                ' written with only a date is stored with the time set to midnight.
                .Columns.Append("LODTE", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("NORTNQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("RTNQ", ADOX.DataTypeEnum.adInteger, 11)
                .Columns.Append("RTNDTE", ADOX.DataTypeEnum.adDate, 10)
                ' POSA, POSB and POSC are text, not numbers, so a value with leading zeros such as
                ' 007 keeps them.
                .Columns.Append("POSA", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("POSB", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("POSC", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("HSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("SFTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("SCST", ADOX.DataTypeEnum.adInteger, 10)
                ' SFCTY is 8 characters and indexed. FROMFA and TOFA below share its size, so a
                ' value from any of the three fits the other two.
                .Columns.Append("SFCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("INSP", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("SFN", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("FROMFA", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("TOFA", ADOX.DataTypeEnum.adVarWChar, 8)
                ' CHO1 is indexed below and CHO2 is not, although both are 1-character text
                ' columns.
                .Columns.Append("CHO1", ADOX.DataTypeEnum.adVarWChar, 1)
                ' The materials layout ends here at 100 columns, counting the groups above: 2 + 9
                ' + 25 + 9 + 33 + 22. That is well under Jet's limit of 255 columns per table.
                .Columns.Append("CHO2", ADOX.DataTypeEnum.adVarWChar, 1)

                ' A1 is the loop index for the nullable pass. A Dim inside the With block is
                ' scoped to that block, so each branch declares its own A1 without a clash, and
                ' the For overwrites the initial 0.
                Dim A1 As Integer = 0

                ' Every column is made nullable so a row can be written with any field left empty.
                ' The loop covers only what has been appended so far. It must therefore stay after
                ' the last Columns.Append and before Cat.Tables.Append, because column attributes
                ' can no longer be set once the table is in the catalog.
                For A1 = 0 To tbl.Columns.Count - 1

                    ' The assignment replaces the column's whole Attributes value instead of
                    ' adding a flag. Nothing is set on the columns before this, so each one ends
                    ' with adColNullable alone. For the 100 columns of this layout, A1 runs from 0
                    ' to 99.
                    tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                Next

                ' Each index covers one column and carries that column's name. None is unique or a
                ' primary key, so repeated values such as the same MATNBR on several rows are
                ' allowed. Index names must differ within a table, so this naming allows each
                ' column to be indexed only once.
                .Indexes.Append("ITMREC", "ITMREC")
                ' ITMREC and MATNBR each get their own single-column index. No index covers the
                ' two columns together.
                .Indexes.Append("MATNBR", "MATNBR")
                .Indexes.Append("OURNBR", "OURNBR")
                .Indexes.Append("DESCODE", "DESCODE")
                .Indexes.Append("SFCTY", "SFCTY")
                ' An index here can only name a column appended above. Indexing a new column
                ' therefore means appending it first, before this block.
                .Indexes.Append("CHO1", "CHO1")

            End With

            ' Nothing reaches the file until this Append. The columns, attributes and indexes
            ' above exist only in memory until then.
            Cat.Tables.Append(tbl)

            ' Clearing tbl drops the module-level reference to a table that now belongs to the
            ' catalog, so no later code works on it by accident.
            tbl = Nothing

            ' Closing the connection releases the file, which Kill needs on a later "BEGIN" call.
            CatConn.Close()
            ' With CatConn set to Nothing, the IsNot Nothing test in the Catch skips a connection
            ' that is already released.
            CatConn = Nothing

            ' The next call builds its own catalog and connection, so nothing from this call is
            ' reused.
            Cat = Nothing

        Else

            ' This test is reached only when CreTwTable is not "MATALL". Each Else level below
            ' narrows the remaining names the same way.
            If CreTwTable = "LODRCRD" Then

                ' The table name is fixed, so a file can hold only one LODRCRD table. A second
                ' LODRCRD call on a reused file fails at Cat.Tables.Append.
                TblName = "LODRCRD"

                tbl = New ADOX.Table

                With tbl

                    .ParentCatalog = Cat

                    .Name = TblName

                    ' PROODR, ODRNBR, MRPNBR and TWTABLE take at most 14 characters each.
                    .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
                    ' PROODR and ODRNBR share the 14-character size. Both are indexed below,
                    ' together with MRPNBR.
                    .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                    .Columns.Append("MAKER", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Columns.Append("KEYIN", ADOX.DataTypeEnum.adVarWChar, 15)
                    ' ODRDTE is the first of five Date/Time columns in this 12-column layout. The
                    ' others are DELDTE, CHKDEL, SCHDEL and MRPDTE.
                    .Columns.Append("ODRDTE", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("DELDTE", ADOX.DataTypeEnum.adDate, 10)

                    .Columns.Append("CHKDEL", ADOX.DataTypeEnum.adDate, 10)
                    .Columns.Append("SCHDEL", ADOX.DataTypeEnum.adDate, 10)
                    ' MRP takes a single character, while MRPNBR next to it holds up to 14.
                    .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
                    .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                    ' This layout spells the column MRPDTE, while the MRPRCRD layout uses MRPDATE.
                    ' Code that works with both tables must use each table's own spelling.
                    .Columns.Append("MRPDTE", ADOX.DataTypeEnum.adDate, 10)
                    ' TWTABLE is the 12th and last column, so the loop below runs A1 from 0 to 11.
                    .Columns.Append("TWTABLE", ADOX.DataTypeEnum.adVarWChar, 14)


                    Dim A1 As Integer = 0

                    For A1 = 0 To tbl.Columns.Count - 1

                        tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                    Next

                    ' The three indexes cover PROODR, MRPNBR and ODRNBR. None of the five date
                    ' columns is indexed in this table.
                    .Indexes.Append("PROODR", "PROODR")
                    .Indexes.Append("MRPNBR", "MRPNBR")
                    .Indexes.Append("ODRNBR", "ODRNBR")


                End With

                ' The table is written here. On a reused file that already holds LODRCRD this line
                ' raises the error, and the Catch closes CatConn before passing the error on.
                Cat.Tables.Append(tbl)

                tbl = Nothing

                CatConn.Close()
                CatConn = Nothing

                Cat = Nothing

            Else

                ' This test is reached only when CreTwTable is neither "MATALL" nor "LODRCRD".
                If CreTwTable = "MRPRCRD" Then

                    ' The same fixed-name rule as LODRCRD applies: one MRPRCRD table per file.
                    TblName = "MRPRCRD"

                    tbl = New ADOX.Table

                    With tbl

                        .ParentCatalog = Cat

                        .Name = TblName


                        ' This layout starts with PROODR and ODRNBR, the same two 14-character
                        ' columns that open LODRCRD.
                        .Columns.Append("PROODR", ADOX.DataTypeEnum.adVarWChar, 14)
                        .Columns.Append("ODRNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                        .Columns.Append("TYPE", ADOX.DataTypeEnum.adVarWChar, 1)
                        ' FINDTE is the first of five Date/Time columns in this 22-column layout.
                        ' The others are MRPDATE, MRPDEL, PRDDATE and PRDDEL.
                        .Columns.Append("FINDTE", ADOX.DataTypeEnum.adDate, 10)
                        ' MRPNBR has the same type and 14-character size as the MRPNBR column in
                        ' LODRCRD, so values fit in either table.
                        .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                        .Columns.Append("MRPDATE", ADOX.DataTypeEnum.adDate, 10)

                        .Columns.Append("MRPDEL", ADOX.DataTypeEnum.adDate, 10)
                        .Columns.Append("RMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                        .Columns.Append("IMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                        ' ITIMES, ATIMES, PTIMES and APTIMES are Long Integers. The size 2 does
                        ' not limit them to two digits.
                        .Columns.Append("ITIMES", ADOX.DataTypeEnum.adInteger, 2)
                        .Columns.Append("AMRP", ADOX.DataTypeEnum.adVarWChar, 1)
                        .Columns.Append("ATIMES", ADOX.DataTypeEnum.adInteger, 2)
                        ' PRDNBR is 14-character text, while PRDODR after it is a Long Integer. A
                        ' number with leading zeros, such as 0042, keeps them only in PRDNBR.
                        .Columns.Append("PRDNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                        ' PRDODR is numeric, unlike the 14-character text numbers beside it.
                        .Columns.Append("PRDODR", ADOX.DataTypeEnum.adInteger, 4)
                        ' PRDDATE and PRDDEL are Date/Time columns, the same type as MRPDATE and
                        ' MRPDEL above.
                        .Columns.Append("PRDDATE", ADOX.DataTypeEnum.adDate, 10)
                        .Columns.Append("PRDDEL", ADOX.DataTypeEnum.adDate, 10)

                        .Columns.Append("RPRD", ADOX.DataTypeEnum.adVarWChar, 1)
                        .Columns.Append("RPDP", ADOX.DataTypeEnum.adVarWChar, 1)
                        .Columns.Append("IPRD", ADOX.DataTypeEnum.adVarWChar, 1)
                        ' PTIMES holds whole numbers, like ITIMES, ATIMES and APTIMES.
                        .Columns.Append("PTIMES", ADOX.DataTypeEnum.adInteger, 2)
                        .Columns.Append("APRD", ADOX.DataTypeEnum.adVarWChar, 1)
                        ' APTIMES is the 22nd and last column appended, so the loop below runs A1
                        ' from 0 to 21.
                        .Columns.Append("APTIMES", ADOX.DataTypeEnum.adInteger, 2)


                        Dim A1 As Integer = 0

                        For A1 = 0 To tbl.Columns.Count - 1

                            tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                        Next

                        .Indexes.Append("PROODR", "PROODR")
                        .Indexes.Append("MRPNBR", "MRPNBR")
                        ' MRPDATE is the only date column indexed in any of these layouts.
                        .Indexes.Append("MRPDATE", "MRPDATE")

                    End With

                    ' If the name MRPRCRD already exists in the file, the catalog raises an error
                    ' here and control goes to the Catch.
                    Cat.Tables.Append(tbl)

                    tbl = Nothing

                    CatConn.Close()
                    CatConn = Nothing

                    Cat = Nothing

                Else

                    ' This test is reached only after "MATALL", "LODRCRD" and "MRPRCRD" have
                    ' failed to match.
                    If CreTwTable = "LODR" Then

                        ' The order-line table is named from PINO2. Calls with different PINO2
                        ' values therefore add separate tables to the same order file, while a
                        ' repeated PINO2 fails at Cat.Tables.Append.
                        TblName = PINO2

                        tbl = New ADOX.Table

                        With tbl

                            .ParentCatalog = Cat

                            ' Jet compares table names without regard to case, so PINO2 values
                            ' that differ only in letter case still clash on the same file.
                            .Name = TblName
                            ' ITMREC is declared with size 5 here and 8 in the materials layout.
                            ' Both are Long Integer, so the difference has no effect.
                            .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
                            ' ITMREC is the first of 93 columns. DES1 becomes the 18th column
                            ' appended and DESP10 the 37th.
                            .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                            .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                            .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                            ' PRONBR is 22 characters and indexed below, together with ITMREC, NBR
                            ' and OURNBR.
                            .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
                            .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
                            .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
                            ' PROTYPE allows two characters, and GRADE, AORB, MRP and BOMHAVE
                            ' after it allow one each.
                            .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
                            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
                            ' MRPSTAT holds up to 30 characters of text, much wider than the
                            ' 1-character MRP before it.
                            .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                            .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                            .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                            .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                            ' DES1 to DES10 and DESP1 to DESP10 are 20 numbered 30-character
                            ' columns with no leading zero. Anything that fills them by number has
                            ' to stay within 1 to 10.
                            .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
                            ' Building the name as "DES" & n gives DES1 to DES10 for n from 1 to
                            ' 10. A padded form such as DES01 matches no column in this table.
                            .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
                            .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
                            ' DESP10 is the 37th column appended and ends the description group.
                            ' The quantity block starts right after it.
                            .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)

                            ' QTY, ODRQ and DELEQ are Long Integer despite the declared size 7. A
                            ' value of 12,000,000 fits even though it has eight digits.
                            .Columns.Append("QTY", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("ODRQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("DELEQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("STK", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("RESQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            ' STKODR is 14 characters, the same width as MRPNBR, INSMRP, INSTKNO,
                            ' PRODR and PINO further down.
                            .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)
                            .Columns.Append("ONLQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("BONLQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("PONLQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                            .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                            ' QNTY and QTY are both Long Integer, and their different declared
                            ' sizes have no effect. The two similar names must not be confused
                            ' when rows are filled.
                            .Columns.Append("QNTY", ADOX.DataTypeEnum.adInteger, 5)
                            .Columns.Append("PACK", ADOX.DataTypeEnum.adInteger, 6)
                            .Columns.Append("NW", ADOX.DataTypeEnum.adInteger, 6)
                            .Columns.Append("GW", ADOX.DataTypeEnum.adInteger, 6)
                            ' DOLAR is spelled with one L and allows three characters.
                            .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)
                            ' RATE, QUP, UP, UPINV, CST and STKCST are Long Integer, so they store
                            ' whole numbers only.
                            .Columns.Append("RATE", ADOX.DataTypeEnum.adInteger, 10)
                            .Columns.Append("QUP", ADOX.DataTypeEnum.adInteger, 10)
                            .Columns.Append("UP", ADOX.DataTypeEnum.adInteger, 10)
                            .Columns.Append("UPINV", ADOX.DataTypeEnum.adInteger, 10)
                            .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("CST", ADOX.DataTypeEnum.adInteger, 10)
                            .Columns.Append("STKCST", ADOX.DataTypeEnum.adInteger, 10)
                            ' FCTY is 8 characters and FCTYNBR 22. Neither column is indexed.
                            .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                            .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                            .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                            ' INDTE and INSDT are the only two Date/Time columns in this layout.
                            .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)
                            .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)
                            .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)
                            ' INSQ and MEA are Long Integer, and INSTYP and INSMRK between them
                            ' are 1-character text.
                            .Columns.Append("INSQ", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 7)

                            ' TARQTY is the 74th column appended and the first of the final 20. It
                            ' opens a run of five Long Integer quantity columns that ends at
                            ' TEMQTY.
                            .Columns.Append("TARQTY", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("PARQTY", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adInteger, 7)
                            .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adInteger, 7)
                            ' BATCH and TEMBTH are declared with size 2, yet as Long Integer they
                            ' still accept values past 99, such as 150.
                            .Columns.Append("BATCH", ADOX.DataTypeEnum.adInteger, 2)
                            .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adInteger, 2)
                            ' STKMK through RPTMRK are seven 1-character text columns.
                            .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                            .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)
                            .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
                            ' PINO is an ordinary 14-character column inside the table. It is
                            ' separate from PINO2, which names the table.
                            .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
                            ' PKNO is the only 16-character column in this layout.
                            .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
                            ' SRCN and CSREC are the 92nd and 93rd columns, both Long Integer.
                            .Columns.Append("SRCN", ADOX.DataTypeEnum.adInteger, 5)
                            ' The layout has 93 columns in all, counting the groups above: 37 + 36
                            ' + 20.
                            .Columns.Append("CSREC", ADOX.DataTypeEnum.adInteger, 5)

                            Dim A1 As Integer = 0

                            ' With 93 columns appended, Count - 1 is 92, so A1 runs from 0 to 92.
                            For A1 = 0 To tbl.Columns.Count - 1

                                tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                            Next

                            ' These are non-unique single-column indexes, as in the materials
                            ' layout, so duplicate ITMREC or NBR values are accepted.
                            .Indexes.Append("ITMREC", "ITMREC")
                            .Indexes.Append("PRONBR", "PRONBR")
                            .Indexes.Append("NBR", "NBR")
                            ' OURNBR is the fourth index here. The PLODR and PMODR layout repeats
                            ' these four indexes and adds GRADE.
                            .Indexes.Append("OURNBR", "OURNBR")

                        End With

                        ' The table is written under the PINO2 name at this point.
                        Cat.Tables.Append(tbl)

                        tbl = Nothing

                        CatConn.Close()
                        CatConn = Nothing

                        Cat = Nothing

                    Else

                        ' PLODR and PMODR share one layout, and only the table name differs. The
                        ' outer condition admits just these two values, so exactly one of the two
                        ' assignments below runs.
                        If CreTwTable = "PLODR" Or CreTwTable = "PMODR" Then

                            ' If the value in PLODR equals a PINO2 used by an earlier LODR call on
                            ' the same file, the two names collide and Cat.Tables.Append fails.
                            ' Both layouts take their names from caller data.
                            If CreTwTable = "PLODR" Then

                                ' TblName takes the value held in the variable PLODR, not the text
                                ' "PLODR".
                                TblName = PLODR

                            End If

                            ' If PMODR holds the same text as PLODR, a PMODR call made after a
                            ' PLODR call on the same file collides on the table name.
                            If CreTwTable = "PMODR" Then

                                ' This likewise uses the value held in PMODR, not the text.
                                TblName = PMODR

                            End If

                            ' From here on the PLODR and PMODR paths are identical.
                            tbl = New ADOX.Table

                            With tbl

                                .ParentCatalog = Cat

                                .Name = TblName

                                ' This column list matches the LODR layout column for column.
                                ' Keeping the two layouts alike means making any change to one
                                ' list in the other as well.
                                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adInteger, 5)
                                .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                .Columns.Append("AXNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                .Columns.Append("PROMDL", ADOX.DataTypeEnum.adVarWChar, 15)
                                .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("PROTYPE", ADOX.DataTypeEnum.adVarWChar, 2)
                                .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("BOMHAVE", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("MRPSTAT", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
                                .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
                                .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
                                .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
                                ' DES1 is the 18th column here, the same position as in LODR, so
                                ' the two layouts line up column by column in append order.
                                .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP1", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP2", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP3", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP4", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP5", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP6", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP7", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP8", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP9", ADOX.DataTypeEnum.adVarWChar, 30)
                                .Columns.Append("DESP10", ADOX.DataTypeEnum.adVarWChar, 30)

                                ' QTY is the 38th column appended, here as in LODR.
                                .Columns.Append("QTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("ODRQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("DELEQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("STKRES", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("STK", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("RESQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("RSMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("STKODR", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("ONLQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("BONLQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("PONLQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("PSTKQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                                .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                                .Columns.Append("QNTY", ADOX.DataTypeEnum.adInteger, 5)
                                .Columns.Append("PACK", ADOX.DataTypeEnum.adInteger, 6)
                                .Columns.Append("NW", ADOX.DataTypeEnum.adInteger, 6)
                                .Columns.Append("GW", ADOX.DataTypeEnum.adInteger, 6)
                                .Columns.Append("DOLAR", ADOX.DataTypeEnum.adVarWChar, 3)
                                .Columns.Append("RATE", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("QUP", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("UP", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("UPINV", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("PSTA", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("CST", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("STKCST", ADOX.DataTypeEnum.adInteger, 10)
                                .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
                                .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                .Columns.Append("MRPNBR", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("INDTE", ADOX.DataTypeEnum.adDate, 10)
                                .Columns.Append("INSMRP", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("INSDT", ADOX.DataTypeEnum.adDate, 10)
                                .Columns.Append("INSQ", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("INSTYP", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("INSMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("MEA", ADOX.DataTypeEnum.adInteger, 7)

                                .Columns.Append("TARQTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("PARQTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("TSHQTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("PSHQTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("TEMQTY", ADOX.DataTypeEnum.adInteger, 7)
                                .Columns.Append("BATCH", ADOX.DataTypeEnum.adInteger, 2)
                                .Columns.Append("TEMBTH", ADOX.DataTypeEnum.adInteger, 2)
                                .Columns.Append("STKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("TRMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("OLMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("POLMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("PKMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("INSTK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("RPTMRK", ADOX.DataTypeEnum.adVarWChar, 1)
                                .Columns.Append("INSTKNO", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("PINO", ADOX.DataTypeEnum.adVarWChar, 14)
                                .Columns.Append("PKNO", ADOX.DataTypeEnum.adVarWChar, 16)
                                .Columns.Append("SRCN", ADOX.DataTypeEnum.adInteger, 5)
                                ' CSREC is the 93rd column, so this layout's column count equals
                                ' LODR's.
                                .Columns.Append("CSREC", ADOX.DataTypeEnum.adInteger, 5)

                                Dim A1 As Integer = 0

                                ' A1 runs from 0 to 92 here, the same range as in the LODR branch.
                                For A1 = 0 To tbl.Columns.Count - 1

                                    tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                                Next

                                ' The first four indexes repeat those of LODR, in the same order.
                                .Indexes.Append("ITMREC", "ITMREC")
                                .Indexes.Append("PRONBR", "PRONBR")
                                .Indexes.Append("NBR", "NBR")
                                .Indexes.Append("OURNBR", "OURNBR")
                                ' The GRADE index is the only structural difference from the LODR
                                ' layout.
                                .Indexes.Append("GRADE", "GRADE")

                            End With


                            ' The name written here is whichever of the PLODR or PMODR values was
                            ' chosen above.
                            Cat.Tables.Append(tbl)

                            tbl = Nothing

                            CatConn.Close()
                            CatConn = Nothing

                            Cat = Nothing

                        Else


                            ' PMBOM is the last name tested. When CreTwTable holds none of the
                            ' seven names, the empty Else runs and no table is added.
                            If CreTwTable = "PMBOM" Then

                                ' The table takes the value held in PMBOM as its name, not the
                                ' text "PMBOM".
                                TblName = PMBOM

                                tbl = New ADOX.Table

                                With tbl

                                    .ParentCatalog = Cat

                                    ' The name comes from caller data, as with PINO2, PLODR and
                                    ' PMODR, so it must not match any table already in the file.
                                    .Name = TblName

                                    ' The layout is ten header columns, then 80 repeated groups
                                    ' P01 to P80, then TITEM and TQTY. Each group has NBR (22
                                    ' characters), NME (30 characters) and AQ (Long Integer). That
                                    ' makes 10 + 80 × 3 + 2 = 252 columns. Jet allows 255 columns
                                    ' per table, so at most three more can be added, which is
                                    ' exactly one more group.
                                    .Columns.Append("PRODR", ADOX.DataTypeEnum.adVarWChar, 14)
                                    .Columns.Append("PINUMBER", ADOX.DataTypeEnum.adVarWChar, 14)
                                    ' QTY is Long Integer here as well. The declared size 8,
                                    ' instead of 7, makes no difference.
                                    .Columns.Append("QTY", ADOX.DataTypeEnum.adInteger, 8)
                                    .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 1)
                                    .Columns.Append("AORB", ADOX.DataTypeEnum.adVarWChar, 1)
                                    .Columns.Append("PRONBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("PRODES", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("PUNIT", ADOX.DataTypeEnum.adVarWChar, 5)
                                    ' MEMK is the tenth and last header column, so P01NBR becomes
                                    ' the 11th column appended.
                                    .Columns.Append("MEMK", ADOX.DataTypeEnum.adVarWChar, 1)
                                    ' Group names use two-digit numbers, P01 not P1, so a name
                                    ' built from a counter needs the leading zero. There is no
                                    ' group past P80.
                                    .Columns.Append("P01NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    ' Every group keeps the order NBR, NME, AQ, so group n's NBR
                                    ' is column 3n + 8 in append order. For n = 1 that is the 11th
                                    ' column, and for n = 80 the 248th.
                                    .Columns.Append("P01NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P01AQ, the 13th column, closes the first group. Every AQ
                                    ' column is numeric, while its NBR and NME partners are text.
                                    .Columns.Append("P01AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P02NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P02NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P02AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P03NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P03NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P03AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P04NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P04NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P04AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P05NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P05NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P05AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P06NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P06NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P06AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P07NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P07NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P07AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P08NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P08NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P08AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P09NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P09NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P09AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P10NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P10NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P10AQ is the 40th column appended: 10 header columns plus 10
                                    ' groups of three.
                                    .Columns.Append("P10AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P11NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P11NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P11AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P12NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P12NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P12AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P13NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P13NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P13AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P14NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P14NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P14AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P15NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P15NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P15AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P16NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P16NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P16AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P17NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P17NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P17AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P18NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P18NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P18AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P19NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P19NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P19AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P20NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P20NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P20AQ is the 70th column appended: 10 + 20 × 3.
                                    .Columns.Append("P20AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P21NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P21NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P21AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P22NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P22NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P22AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P23NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P23NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P23AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P24NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P24NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P24AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P25NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P25NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P25AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P26NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P26NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P26AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P27NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P27NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P27AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P28NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P28NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P28AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P29NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P29NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P29AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P30NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P30NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P30AQ is the 100th column appended.
                                    .Columns.Append("P30AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P31NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P31NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P31AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P32NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P32NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P32AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P33NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P33NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P33AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P34NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P34NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P34AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P35NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P35NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P35AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P36NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P36NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P36AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P37NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P37NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P37AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P38NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P38NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P38AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P39NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P39NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P39AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P40NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P40NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' Groups P01 to P40 end here at the 130th column, so P41NBR is
                                    ' the 131st.
                                    .Columns.Append("P40AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P41NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P41NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P41AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P42NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P42NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P42AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P43NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P43NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P43AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P44NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P44NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P44AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P45NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P45NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P45AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P46NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P46NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P46AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P47NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P47NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P47AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P48NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P48NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P48AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P49NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P49NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P49AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P50NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P50NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P50AQ is the 160th column appended.
                                    .Columns.Append("P50AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P51NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P51NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P51AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P52NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P52NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P52AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P53NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P53NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P53AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P54NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P54NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P54AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P55NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P55NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P55AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P56NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P56NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P56AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P57NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P57NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P57AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P58NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P58NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P58AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P59NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P59NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P59AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P60NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P60NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P60AQ is the 190th column appended.
                                    .Columns.Append("P60AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P61NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P61NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P61AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P62NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P62NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P62AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P63NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P63NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P63AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P64NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P64NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P64AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P65NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P65NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P65AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P66NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P66NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P66AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P67NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P67NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P67AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P68NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P68NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P68AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P69NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P69NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P69AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P70NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P70NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P70AQ is the 220th column appended.
                                    .Columns.Append("P70AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P71NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P71NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P71AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P72NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P72NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P72AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P73NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P73NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P73AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P74NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P74NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P74AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P75NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P75NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P75AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P76NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P76NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P76AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P77NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P77NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P77AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P78NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P78NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P78AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P79NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P79NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    .Columns.Append("P79AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    .Columns.Append("P80NBR", ADOX.DataTypeEnum.adVarWChar, 22)
                                    .Columns.Append("P80NME", ADOX.DataTypeEnum.adVarWChar, 30)
                                    ' P80AQ is the 250th column and the last group column. A
                                    ' counter that runs past 80 builds names such as P81NBR, which
                                    ' this table does not have.
                                    .Columns.Append("P80AQ", ADOX.DataTypeEnum.adInteger, 6)
                                    ' TITEM and TQTY come after the 80 groups, so they are the
                                    ' last two columns of the table.
                                    .Columns.Append("TITEM", ADOX.DataTypeEnum.adInteger, 4)
                                    .Columns.Append("TQTY", ADOX.DataTypeEnum.adInteger, 5)

                                    Dim A1 As Integer = 0

                                    ' The table holds 252 columns at this point, so A1 runs from 0
                                    ' to 251.
                                    For A1 = 0 To tbl.Columns.Count - 1

                                        ' All 252 columns get adColNullable, including the 240
                                        ' group columns. A row can therefore fill only the first
                                        ' few groups and leave the rest empty.
                                        tbl.Columns(A1).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                                    Next

                                    ' Only PRONBR, OURNBR and PRODR are indexed, and all three
                                    ' indexes allow duplicates. The component columns and PINUMBER
                                    ' have no index.
                                    .Indexes.Append("PRONBR", "PRONBR")
                                    .Indexes.Append("OURNBR", "OURNBR")
                                    ' PRODR is indexed as 14-character text, the same type and
                                    ' size as PRODR in the LODR-style layouts.
                                    .Indexes.Append("PRODR", "PRODR")

                                End With

                                ' At 252 columns this is the widest table the method writes, and
                                ' it still stays within Jet's per-table column limit.
                                Cat.Tables.Append(tbl)

                                tbl = Nothing

                                CatConn.Close()
                                CatConn = Nothing

                                Cat = Nothing

                            Else

                            End If
                        End If


                    End If


                End If

            End If
        End If
        Catch
            ' The connection is closed only while CatConn is still assigned. Errors from MkDir,
            ' Kill, Cat.Create or CatConn.Open happen before the Try and never reach this block.
            If CatConn IsNot Nothing Then CatConn.Close()
            ' Clearing CatConn means the next call starts with a new connection object. Cat and
            ' tbl are left as they are here, and both get new objects on the next call anyway.
            CatConn = Nothing
            ' Throw without an operand passes on the original exception with its stack trace, so
            ' the caller sees the failing Append and not an error made in this block.
            Throw
        End Try


    End Sub

End Module
