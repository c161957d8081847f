' Makes sure a password-protected Jet database exists at a fixed path and that its DISTLIST table
' carries the full set of columns the rest of the program reads. If the file is absent, an empty
' one is created with the password in PSWD. A catalog is then opened on the file, and a complete
' 150-column table definition is appended. When that append fails with the one error code checked
' afterwards, the existing table is walked instead, and each group of columns it lacks is added,
' with one marker column standing for each group. Shared variables carry the work: ExpTableStru
' holds the path and table name, and Cat, CatConn, tbl and FF1 are reused, then closed or released
' before the sub returns.
Partial Module ProSinMdl01
    Sub AdoDistMdb()

      ' The path is fixed here and read by the existence test and by both connection strings, so
      ' changing it moves the whole database.
      ExpTableStru.DbsName = "C:\TOPEXP\DISTSIN.MDB"

      ' Only the create path uses TblName; the repair path names "DISTLIST" literally in every
      ' lookup, so the two have to stay equal for the repair branch to find the table.
      ExpTableStru.TblName = "DISTLIST"

      ' Dir returns the file name when the file exists and an empty string otherwise, so creation
      ' runs only on a missing file. An existing file with a different password is not recreated;
      ' it reaches the Open below as it is.
      If Trim(Dir(ExpTableStru.DbsName)) = "" Then
         '檢查mdb不存在，重新建立

         strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=" & ExpTableStru.DbsName & ";" & _
            "Jet OLEDB:Database Password=" & PSWD & ";"

         ' The connection string is kept in the shared strConn and sets PSWD as the database
         ' password of the new file, so the later Open must pass the same password.
         Cat = New ADOX.Catalog

         ' Create writes an empty database file and leaves a connection open as the catalog's
         ' ActiveConnection. No error handler is active yet at this point, so a failure here goes
         ' straight back to the caller.
         Cat.Create(strConn)

         ' The connection opened by the create is closed and the catalog object is dropped here. The
         ' file stays on disk, and a fresh catalog is bound to an opened connection next.
         CType(Cat.ActiveConnection, ADODB.Connection).Close()
         Cat = Nothing

      End If

      ' The same path runs for a file just created and for one from an earlier run. For example,
      ' the first run creates the file and then reopens it here, while later runs skip straight to
      ' this point.
      Cat = New ADOX.Catalog
      CatConn = New ADODB.Connection
      ' The provider, path and password match the create string, so a file made above opens with
      ' the same credentials.
      CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
         "Data Source = " & ExpTableStru.DbsName & ";" & _
         "Jet OLEDB:Database Password=" & PSWD & ";")

      ' Binding the catalog to CatConn makes Cat.Tables reflect what is in the file, and every
      ' later catalog call goes through this connection.
      Cat.ActiveConnection = CatConn


      'Create a new Table
      On Error Resume Next 'Ignore possible errors

      ' From the On Error Resume Next onward, every runtime error is ignored and execution
      ' continues with the next statement until the sub ends. Err.Number keeps the code of the
      ' most recent error, and the test after Tables.Append depends on this.
      tbl = New ADOX.Table
      ' The table is only built in memory here; nothing reaches the file until Cat.Tables.Append.
      With tbl
         ' ParentCatalog is set before any column is appended, so the table is tied to the Jet
         ' provider of this catalog while its columns are defined.
         .ParentCatalog = Cat
         .Name = ExpTableStru.TblName

         ' For adVarWChar the third argument is the defined length in characters, so MRP holds one
         ' character and TST three.
         .Columns.Append("MRP", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("PRD", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("PSTK", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("OSTK", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("MSTK", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("ESTK", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("TST", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("AUT", ADOX.DataTypeEnum.adVarWChar, 1)
         ' adInteger is a fixed four-byte type, so the size argument of 4 matches it rather than
         ' setting a length.
         .Columns.Append("ALT", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("RTD", ADOX.DataTypeEnum.adVarWChar, 3)
         ' SBD and BRD1 through BRD31 make 32 text columns of eight characters each; the repair
         ' path never checks for them, so a file that lacks them does not get them added.
         .Columns.Append("SBD", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD1", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD2", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD3", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD4", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD5", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD6", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD7", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD8", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD9", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD10", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD11", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD12", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD13", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD14", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD15", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD16", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD17", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD18", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD19", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD20", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD21", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD22", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD23", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD24", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD25", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD26", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD27", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD28", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD29", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD30", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("BRD31", ADOX.DataTypeEnum.adVarWChar, 8)
         ' PISZ through ALLDTA are sixteen integer columns. The repair path adds all sixteen
         ' together when PISZ is missing, so new integer columns in this group belong in both
         ' places.
         .Columns.Append("PISZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("QTSZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("CSSZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("CNSZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("FASZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("PKSZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("ACSZ", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("PIRC", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("QTRC", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("PIMO", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("PIM2", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("PIM3", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("ODFLOW", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("QTSTA", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("ODSTA", ADOX.DataTypeEnum.adInteger, 4)
         .Columns.Append("ALLDTA", ADOX.DataTypeEnum.adInteger, 4)
         ' TL0 and OS each have their own existence check in the repair path.
         .Columns.Append("TL0", ADOX.DataTypeEnum.adVarWChar, 40)
         .Columns.Append("OS", ADOX.DataTypeEnum.adVarWChar, 2)
         '2008/12
         .Columns.Append("NTDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
         ' NTDIRn is 100 characters and NTDPTn is 30, for n from 1 to 10. The repair path rebuilds
         ' these twenty in a loop with the same sizes, so a size change here must be made there
         ' too.
         .Columns.Append("NTDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NTDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NTDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
         ' Each of the five NOV sets has a 100-character dir, a 30-character dpt and a
         ' one-character mark. The repair loop rebuilds all fifteen when NOVDIR1 is missing.
         .Columns.Append("NOVDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOVDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOVMK1", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("NOVDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOVDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOVMK2", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("NOVDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOVDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOVMK3", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("NOVDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOVDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOVMK4", ADOX.DataTypeEnum.adVarWChar, 1)
         .Columns.Append("NOVDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOVDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOVMK5", ADOX.DataTypeEnum.adVarWChar, 1)
         ' The twenty NOTDIR/NOTDPT columns are added as a block in the repair path, keyed on
         ' NOTDIR5 rather than on the first member.
         .Columns.Append("NOTDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("NOTDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("NOTDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
         ' VERATTR and VERCASE are checked separately in the repair path, so either can be added
         ' alone.
         .Columns.Append("VERATTR", ADOX.DataTypeEnum.adVarWChar, 10)

         .Columns.Append("VERCASE", ADOX.DataTypeEnum.adVarWChar, 10)
         '2009/02/01
         .Columns.Append("TaxRate", ADOX.DataTypeEnum.adDouble, 7)
         ' TaxRate just above is the only double column. LOCDLR and APPOPEN follow, and each gets
         ' its own check in the repair path.
         .Columns.Append("LOCDLR", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("APPOPEN", ADOX.DataTypeEnum.adVarWChar, 1)
         ' The ten PICDIR columns are added together in the repair path when PICDIR1 is absent.
         .Columns.Append("PICDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("PICDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
         ' The twenty AZDIR/AZDPT columns are keyed on AZDIR1 in the repair path.
         .Columns.Append("AZDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("AZDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
         .Columns.Append("AZDPT10", ADOX.DataTypeEnum.adVarWChar, 30)

         ' This loop runs after the last Append, so it reaches all 150 columns, with i going from
         ' 0 to 149. Attributes is assigned rather than combined, so each column ends with exactly
         ' adColNullable. A column appended after this loop would not get it.
         For i As Integer = 0 To tbl.Columns.Count - 1 'enumerate through fields
            tbl.Columns(i).Attributes =
             ADOX.ColumnAttributesEnum.adColNullable   'Allow Null values

         Next
      End With

      ' Append writes the whole table definition to the file in one step. When the table already
      ' exists, the call fails, and On Error Resume Next carries on to the error test.
      Cat.Tables.Append(tbl)

      ' Only this exact code opens the repair branch. A successful Append leaves no new error, and
      ' any other code lands in Else without repair. For example, on a second run against a
      ' complete file, Append fails, this branch runs, every marker is found, and nothing is
      ' added.
      If Err.Number = -2147217857 Then

         ' The in-memory definition is dropped; from here on, all work goes to the table already
         ' stored in the catalog.
         tbl = Nothing

         ' Each check below follows one pattern: clear FF1, scan the stored columns for one exact
         ' name, set "HAVE" and stop at the first match. The group is appended only when the scan
         ' ends without a match.
         FF1 = ""
         ' The table is looked up by its literal name on every pass, so columns appended by an
         ' earlier check are already counted in later scans.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "NOTDIR5" Then
               FF1 = "HAVE"
               Exit For
            End If

         Next

         ' When NOTDIR5 is missing, all twenty NOTDIR/NOTDPT columns are appended. If some members
         ' already exist, those appends raise errors that On Error Resume Next skips, and only the
         ' missing names are added.
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("NOTDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
               ' Appending to a table that already sits in the catalog alters the stored table
               ' right away. Allowing zero length lets the text column hold an empty string as a
               ' value apart from Null.
               .Columns("NOTDIR1").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT1").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR2").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT2").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR3").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT3").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR4").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT4").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR5").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT5").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR6").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT6").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR7").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT7").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR8").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT8").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR9").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT9").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("NOTDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("NOTDIR10").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("NOTDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("NOTDPT10").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         ' A table that predates VERATTR scans without a match, leaves FF1 empty, and gets the
         ' single ten-character column.
         FF1 = ""
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "VERATTR" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("VERATTR", ADOX.DataTypeEnum.adVarWChar, 10)
               .Columns("VERATTR").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         FF1 = ""
         FF1 = ""
         ' This check is the same as the VERATTR one, but for VERCASE.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "VERCASE" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("VERCASE", ADOX.DataTypeEnum.adVarWChar, 10)
               .Columns("VERCASE").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         FF1 = ""
         ' TaxRate is appended as adDouble with the same size argument as the create path.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "TaxRate" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("TaxRate", ADOX.DataTypeEnum.adDouble, 7)
               .Columns("TaxRate").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         FF1 = ""
         FF1 = ""
         ' PISZ stands for the whole block of sixteen integer columns that follows.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "PISZ" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next

         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("PISZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PISZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("QTSZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("QTSZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("CSSZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("CSSZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("CNSZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("CNSZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("FASZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("FASZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PKSZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PKSZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("ACSZ", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("ACSZ").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PIRC", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PIRC").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("QTRC", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("QTRC").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PIMO", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PIMO").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PIM2", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PIM2").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PIM3", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("PIM3").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("ODFLOW", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("ODFLOW").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("QTSTA", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("QTSTA").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("ODSTA", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("ODSTA").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("ALLDTA", ADOX.DataTypeEnum.adInteger, 4)
               .Columns("ALLDTA").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         'LOCDLR
         FF1 = ""
         FF1 = ""
         ' LOCDLR is appended as a three-character text column when absent.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "LOCDLR" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("LOCDLR", ADOX.DataTypeEnum.adVarWChar, 3)
               .Columns("LOCDLR").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         'APPOPEN
         FF1 = ""
         FF1 = ""
         ' APPOPEN is appended as a one-character text column when absent.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "APPOPEN" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("APPOPEN", ADOX.DataTypeEnum.adVarWChar, 1)
               .Columns("APPOPEN").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If


         'PICDIR
         FF1 = ""
         FF1 = ""
         ' PICDIR1 stands for all ten picture directory columns, each 100 characters.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "PICDIR1" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("PICDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR1").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR2").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR3").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR4").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR5").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR6").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR7").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR8").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR9").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("PICDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("PICDIR10").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If
         FF1 = ""
         FF1 = ""
         ' AZDIR1 stands for the ten AZDIR/AZDPT pairs, appended in number order.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "AZDIR1" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("AZDIR1", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR1").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT1", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT1").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR2", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR2").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT2", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT2").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR3", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR3").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT3", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT3").Properties("Jet OLEDB:allow zero length").Value = True

               .Columns.Append("AZDIR4", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR4").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT4", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT4").Properties("Jet OLEDB:allow zero length").Value = True


               .Columns.Append("AZDIR5", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR5").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT5", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT5").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR6", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR6").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT6", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT6").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR7", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR7").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT7", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT7").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR8", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR8").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT8", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT8").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR9", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR9").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT9", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT9").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDIR10", ADOX.DataTypeEnum.adVarWChar, 100)
               .Columns("AZDIR10").Properties("Jet OLEDB:allow zero length").Value = True
               .Columns.Append("AZDPT10", ADOX.DataTypeEnum.adVarWChar, 30)
               .Columns("AZDPT10").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         FF1 = ""
         ' TL0 is appended alone, at 40 characters, when the scan misses it.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "TL0" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("TL0", ADOX.DataTypeEnum.adVarWChar, 40)
               .Columns("TL0").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         FF1 = ""
         ' OS is appended alone, at two characters, when the scan misses it.
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "OS" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               .Columns.Append("OS", ADOX.DataTypeEnum.adVarWChar, 2)
               .Columns("OS").Properties("Jet OLEDB:allow zero length").Value = True
            End With
         End If

         ' NTDIR1 marks all twenty NTDIR/NTDPT columns, pairs 1 to 10.
         FF1 = ""
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "NTDIR1" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               ' The column names are built by appending the loop number, so N=3 yields NTDIR3 and
               ' NTDPT3. Each pass adds two columns, which gives twenty in the same order as the
               ' create path.
               For N As Integer = 1 To 10
                  .Columns.Append("NTDIR" & N, ADOX.DataTypeEnum.adVarWChar, 100)
                  .Columns("NTDIR" & N).Properties("Jet OLEDB:allow zero length").Value = True
                  .Columns.Append("NTDPT" & N, ADOX.DataTypeEnum.adVarWChar, 30)
                  .Columns("NTDPT" & N).Properties("Jet OLEDB:allow zero length").Value = True
               Next
            End With
         End If

         ' NOVDIR1 marks all fifteen NOVDIR/NOVDPT/NOVMK columns, sets 1 to 5.
         FF1 = ""
         For I As Integer = 0 To Cat.Tables("DISTLIST").Columns.Count - 1
            If Cat.Tables("DISTLIST").Columns(I).Name = "NOVDIR1" Then
               FF1 = "HAVE"
               Exit For
            End If
         Next
         If FF1 <> "HAVE" Then
            With Cat.Tables("DISTLIST")
               ' Each pass adds three columns, so N from 1 to 5 yields fifteen, from NOVDIR1,
               ' NOVDPT1 and NOVMK1 up to NOVMK5.
               For N As Integer = 1 To 5
                  .Columns.Append("NOVDIR" & N, ADOX.DataTypeEnum.adVarWChar, 100)
                  .Columns("NOVDIR" & N).Properties("Jet OLEDB:allow zero length").Value = True
                  .Columns.Append("NOVDPT" & N, ADOX.DataTypeEnum.adVarWChar, 30)
                  .Columns("NOVDPT" & N).Properties("Jet OLEDB:allow zero length").Value = True
                  .Columns.Append("NOVMK" & N, ADOX.DataTypeEnum.adVarWChar, 1)
                  .Columns("NOVMK" & N).Properties("Jet OLEDB:allow zero length").Value = True
               Next
            End With
         End If

         FF1 = ""
         For I As Integer = 0 To Cat.Tables.Count - 1
            FF1 = Cat.Tables(I).Name
         Next

         ' The repair path closes the connection and drops both objects, so the next call starts
         ' from a fresh catalog and connection.
         CatConn.Close()
         CatConn = Nothing
         Cat = Nothing
      Else
         ' This path is reached when Append succeeded, with the table now stored in full, or when
         ' some other error occurred. In either case, only the in-memory table and the connection
         ' are released.
         tbl = Nothing

         CatConn.Close()
         CatConn = Nothing
         Cat = Nothing
      End If
   End Sub

End Module
