' Sets up the USERLIST table in an Access database under AlldtaDir. When the file is missing it is
' created with ADOX, then a full table definition is built and appended. When the table already
' exists, it is upgraded in place with the rights columns and the USERNAME index. Control runs
' through ExpUserList: it picks the file from SOFTTYPE, creates it if needed, opens it through
' ConnUser, appends the table, then branches on Err. It reads AlldtaDir, SOFTTYPE and ConOPUser
' and writes ExpTableStru, Cat, tbl, ConnUser, indx0, FF1 and strConn, all declared outside the
' routine, so they must exist before the call.
Imports PELNEREX.ClsMDB.MDBFun01
Imports PELNEREX.ClsMDB.MDBProc
Imports PELNEREX.ClsExcel.ExcelFun01
Imports PELNEREX.ClsMath.MathFun01
Imports PELNEREX.ClsString.StringFun01
Imports PELNEREX.ClsFile.FileFun01
Imports PELNEREX.ClsFile.FileProc

Partial Module ProSinMdl01
    ''' <summary>
    ''' Creates EXPALL.MDB in AlldtaDir if it is missing, then creates USERLIST with user fields,
    ''' 195 one-character rights columns and a USERNAME index. When USERLIST already exists, it adds
    ''' the rights columns and the index if they are missing. It leaves ExpTableStru.DbsName and
    ''' TblName set to this file and table. Only J is local, so Cat, tbl, ConnUser, indx0, FF1 and
    ''' strConn are not declared here and keep their values after the call.
    ''' </summary>
    Public Sub ExpUserList()
        ' J is reused as the counter of three separate loops: the nullable pass over the new
        ' definition, the R000 scan and the index-name scan. Each For statement reloads J from 0,
        ' so no value carries from one loop into the next.
        Dim J As Integer
        ' The whole body, including creating the database, is skipped when ConOPUser is "Y". Any
        ' other value runs it.
        If ConOPUser <> "Y" Then
            ' EXPALL.MDB is the default file name. For the MFA edition the next line overwrites
            ' it, so DbsName is assigned twice and the later value wins. Any other SOFTTYPE value
            ' keeps EXPALL.MDB.
            ExpTableStru.DbsName = AlldtaDir & "EXPALL.MDB"
            ' The manufacturing edition (CMBALL) keeps its USERLIST in CMBALL.MDB.
            If SOFTTYPE = "MFA" Then ExpTableStru.DbsName = AlldtaDir & "CMBALL.MDB"
            ' Both ExpTableStru fields are set before any file work. So they hold the chosen file
            ' and USERLIST even when Create or Open raises below and the routine leaves early.
            ExpTableStru.TblName = "USERLIST"
            ' Dir returns an empty string when the file is not found, so the database is created
            ' only when it is missing. ADOX Catalog.Create fails on a file that already exists.
            ' AlldtaDir is joined directly to the file name, so it must end with a path separator.
            ' If the folder is missing, Create raises before errors are ignored, and the exception
            ' leaves this routine.
            If Trim(Dir(ExpTableStru.DbsName)) = "" Then
                ' The database password given at creation is the one every later open must supply.
                ' This string and the one opened below must carry the same password.
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD;"
                ' This catalog exists only to create the file. It is released at the end of this
                ' block, and a separate catalog is built after the If for the table work.
                Cat = New ADOX.Catalog
                ' Create makes the empty database file and also opens a connection to it, which it
                ' leaves in Cat.ActiveConnection. strConn keeps this connection string after the
                ' routine returns.
                Cat.Create(strConn)
                ' ActiveConnection is typed as Object, so it is cast to ADODB.Connection to reach
                ' Close. Closing here releases the newly made file before it is opened again below
                ' through ConnUser.
                CType(Cat.ActiveConnection, ADODB.Connection).Close()
                ' Dropping the reference lets the creation catalog go. Cat is pointed at a new
                ' catalog straight after the If, on both paths.
                Cat = Nothing
            End If
            ' A fresh catalog is bound to ConnUser on both paths, so tables appended through Cat
            ' go into the file opened here.
            Cat = New ADOX.Catalog
            ' A new connection object is made on every call. Both exit branches at the end close
            ' it and set it to Nothing, so it is not carried over into a later call.
            ConnUser = New ADODB.Connection
            ' Opened before On Error Resume Next, so a wrong password, a locked file or a missing
            ' file raises to the caller instead of being skipped. This open runs on both paths,
            ' for a file just created and for one that already existed.
            ConnUser.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source = " & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD;")
            ' Binding the catalog to the open connection makes Cat.Tables reflect the tables of
            ' this file. Both the table append and every Cat.Tables("USERLIST") lookup in the
            ' upgrade branch go through it.
            Cat.ActiveConnection = ConnUser
            ' From here on every runtime error is swallowed and execution goes on with the next
            ' statement. A failed column append, property set or index append leaves no trace
            ' except in Err. Errors raised earlier, from Create or Open, still reach the caller.
            On Error Resume Next
            ' tbl is a table definition held in memory only. The column, attribute and index calls
            ' below change nothing in the file until Cat.Tables.Append writes the whole definition
            ' at once.
            tbl = New ADOX.Table
            ' Inside this block every leading dot refers to tbl, including the .Columns(J)
            ' reference inside the nullable loop further down.
            With tbl
                '[ADOX.Table].ParentCatalog must be assigned a valid [ADOX.Catalog] object inorder to save.
                .ParentCatalog = Cat
                ' Only the table name comes from ExpTableStru.TblName. Every lookup in the upgrade
                ' branch uses the literal "USERLIST", so the two must stay equal.
                .Name = ExpTableStru.TblName
                ' Seven fixed fields come first, from ITMREC to EXTRA, and the 195 rights columns
                ' follow them. The nullable loop below counts all of them together.
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 8)
                ' USERNAME and PWD hold at most 15 characters each, and Jet rejects longer values
                ' on insert or update.
                .Columns.Append("USERNAME", ADOX.DataTypeEnum.adVarWChar, 15)
                ' PWD is a plain column and is not part of any index here. The only index this
                ' routine builds or adds is keyed on USERNAME.
                .Columns.Append("PWD", ADOX.DataTypeEnum.adVarWChar, 15)
                ' For Double columns the size argument has no effect. CLASS, DEPT and EXTRA store
                ' full Double values, not three digits, and the 8 given for ITMREC is the Double
                ' width anyway.
                .Columns.Append("CLASS", ADOX.DataTypeEnum.adDouble, 3)
                ' The upgrade branch never checks or adds any of the seven fixed fields. So a
                ' change to ITMREC, USERNAME, PWD, CLASS, DEPT, MARK or EXTRA reaches only newly
                ' created tables, not tables that already exist in a file.
                .Columns.Append("DEPT", ADOX.DataTypeEnum.adDouble, 3)
                ' MARK holds a single character, like every rights column below.
                .Columns.Append("MARK", ADOX.DataTypeEnum.adVarWChar, 1)
                ' EXTRA is the last fixed field. Every column appended after it belongs to the
                ' rights block and has a counterpart in the upgrade branch.
                .Columns.Append("EXTRA", ADOX.DataTypeEnum.adDouble, 3)

                ' Rights columns are named R, then a two-digit group from 00 to 12, then an item
                ' from 0 to 14 written without padding. For example, R0513 is group 05 item 13 and
                ' R053 is group 05 item 3. 13 groups times 15 items gives 195 one-character
                ' columns. With the 7 columns above that makes 202, within Jet's limit of 255
                ' fields per table. The upgrade branch below appends the same 195 names, so both
                ' lists must change together.
                .Columns.Append("R000", ADOX.DataTypeEnum.adVarWChar, 1)
                ' Items 1 to 9 take one digit after the group. So names within one group have two
                ' lengths: four characters for items 0 to 9 and five for items 10 to 14.
                .Columns.Append("R001", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R002", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R003", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R004", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R005", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R006", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R007", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R008", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R009", ADOX.DataTypeEnum.adVarWChar, 1)

                ' The group is always the two digits right after R, and the item is whatever
                ' follows. So R0010 reads as group 00 item 10, the 11th rights column, and never
                ' as any other split.
                .Columns.Append("R0010", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0011", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0012", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0013", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0014", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 01 starts here with R010, the 16th rights column. A rights column's
                ' position in this list is 15 times the group plus the item plus 1, so 15×1+0+1 =
                ' 16.
                .Columns.Append("R010", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R011", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R012", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R013", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R014", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R015", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R016", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R017", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R018", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R019", ADOX.DataTypeEnum.adVarWChar, 1)


                ' R0110 is group 01 item 10, while R011 is group 01 item 1. The two-digit group
                ' width is what keeps these names apart, so it must not change for only some
                ' groups.
                .Columns.Append("R0110", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0111", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0112", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0113", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0114", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 02 starts with R020, the 31st rights column and the 38th column of the
                ' table when the seven fixed fields are counted.
                .Columns.Append("R020", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R021", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R022", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R023", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R024", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R025", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R026", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R027", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R028", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R029", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Compared as text, R0210 falls between R021 and R022, because R021 is a prefix of
                ' R0210 and the fifth character 1 is less than 2. So an alphabetical sort of these
                ' names does not give item order.
                .Columns.Append("R0210", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0211", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0212", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0213", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0214", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 03 starts with R030, which is rights column 15×3+0+1 = 46. Like every
                ' rights column it is one character of variable-length Unicode text.
                .Columns.Append("R030", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R031", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R032", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R033", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R034", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R035", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R036", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R037", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R038", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R039", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0310 to R0314 are rights columns 56 to 60, the last five of group 03.
                .Columns.Append("R0310", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0311", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0312", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0313", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0314", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 04 starts with R040, the 61st rights column. Each group adds exactly
                ' fifteen columns, so each group start is 15 positions after the one before.
                .Columns.Append("R040", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R041", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R042", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R043", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R044", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R045", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R046", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R047", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R048", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R049", ADOX.DataTypeEnum.adVarWChar, 1)

                ' The name alone fixes a column's place in the list. For example, R0413 is rights
                ' column 15×4+13+1 = 74.
                .Columns.Append("R0410", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0411", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0412", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0413", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0414", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 05 starts with R050, rights column 76. The upgrade branch adds the same
                ' name as its 76th pair.
                .Columns.Append("R050", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R051", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R052", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R053", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R054", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R055", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R056", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R057", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R058", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R059", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0514 closes group 05 as rights column 90, which leaves 105 rights columns still
                ' to come in groups 06 to 12.
                .Columns.Append("R0510", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0511", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0512", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0513", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0514", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 06 starts with R060, the 91st rights column and the 98th column of the
                ' table overall.
                .Columns.Append("R060", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R061", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R062", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R063", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R064", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R065", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R066", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R067", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R068", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R069", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0610 to R0614 are rights columns 101 to 105. Past this point the definition
                ' holds more than half of its 202 columns.
                .Columns.Append("R0610", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0611", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0612", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0613", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0614", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 07 starts with R070, rights column 106. As in every group, items 0 to 9
                ' are listed before items 10 to 14.
                .Columns.Append("R070", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R071", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R072", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R073", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R074", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R075", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R076", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R077", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R078", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R079", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0710 to R0714 are items 10 to 14 of group 07, rights columns 116 to 120.
                .Columns.Append("R0710", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0711", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0712", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0713", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0714", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 08 starts with R080, the 121st rights column. The same name appears in the
                ' upgrade list with its allow-zero-length property.
                .Columns.Append("R080", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R081", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R082", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R083", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R084", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R085", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R086", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R087", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R088", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R089", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0813 works out as 15×8+13+1 = 134, the 134th rights column.
                .Columns.Append("R0810", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0811", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0812", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0813", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0814", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 09 starts with R090, rights column 136. This is the last group whose
                ' two-digit number begins with 0.
                .Columns.Append("R090", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R091", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R092", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R093", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R094", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R095", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R096", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R097", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R098", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R099", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R0910 to R0914 finish group 09 as rights columns 146 to 150.
                .Columns.Append("R0910", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0911", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0912", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0913", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R0914", ADOX.DataTypeEnum.adVarWChar, 1)

                ' From group 10 on, the group number starts with 1. R100 is therefore group 10
                ' item 0, rights column 151, not group 1 item 00.
                .Columns.Append("R100", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R101", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R102", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R103", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R104", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R105", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R106", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R107", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R108", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R109", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R1010 is group 10 item 10, rights column 161. Its five characters split as R,
                ' 10, 10.
                .Columns.Append("R1010", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1011", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1012", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1013", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1014", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 11 starts with R110, rights column 166. Read by the two-digit rule, that
                ' is group 11 item 0.
                .Columns.Append("R110", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R111", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R112", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R113", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R114", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R115", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R116", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R117", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R118", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R119", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R1110 to R1114 are rights columns 176 to 180, closing group 11.
                .Columns.Append("R1110", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1111", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1112", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1113", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1114", ADOX.DataTypeEnum.adVarWChar, 1)

                ' Group 12 starts with R120, rights column 181. It is the last group appended.
                .Columns.Append("R120", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R121", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R122", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R123", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R124", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R125", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R126", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R127", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R128", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R129", ADOX.DataTypeEnum.adVarWChar, 1)

                ' R1210 to R1214 close group 12, with R1214 as rights column 195. Adding a group
                ' 13 would take fifteen new names here and fifteen pairs in the upgrade branch,
                ' bringing the table to 202+15 = 217 fields, still under the 255 limit.
                .Columns.Append("R1210", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1211", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1212", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1213", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("R1214", ADOX.DataTypeEnum.adVarWChar, 1)


                ' Attributes is assigned, not combined, so adColNullable replaces any other
                ' attribute flag on each column. The loop reads tbl.Columns.Count, so it covers
                ' exactly the columns appended above, and a column appended after it misses this
                ' setting. It must run before Cat.Tables.Append writes the definition to the file.
                For J = 0 To tbl.Columns.Count - 1
                    ' With all 202 columns in the definition, J runs from 0 to 201, and every
                    ' column, including USERNAME and ITMREC, is marked as accepting no value. So
                    ' an insert can leave any field empty.
                    .Columns(J).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next

                ' Unique and PrimaryKey are left at their defaults, which are off. So this index
                ' speeds lookups by USERNAME but does not stop two rows from sharing a name. The
                ' upgrade branch finds the index by the name "USERNAME", so renaming it here needs
                ' the same change there.
                indx0 = New ADOX.Index
                '[ADOX.Index].Name cannot be empty.
                indx0.Name = "USERNAME"
                ' The index key refers to the USERNAME column by name. So that column must keep
                ' exactly this name in the definition for the index to attach when the table is
                ' written. The size argument of 0 gives the key no width.
                indx0.Columns.Append("USERNAME", ADOX.DataTypeEnum.adVarWChar, 0)
                ' The index is added to the table definition before the table is appended. So
                ' columns and index are written to the file in one step by Cat.Tables.Append.
                tbl.Indexes.Append(indx0)
            End With


            ' When USERLIST is already in the file this append fails, and the file is left
            ' unchanged. Because errors are ignored, execution goes on to the Err check below.
            Cat.Tables.Append(tbl)
            ' Err.Number is not reset by statements that succeed, so this test sees the latest
            ' error raised anywhere since On Error Resume Next, not only one from the Append
            ' above. The branch below treats this code as the case where USERLIST already exists,
            ' and upgrades that table in place.
            If Err.Number = -2147217857 Then
                ' The unsaved definition is dropped. From here the existing table is reached only
                ' through Cat.Tables("USERLIST").
                tbl = Nothing
                ' FF1 works as a found flag for the scan below. It is cleared first because FF1
                ' lives outside this routine and may still hold HAVE from earlier code.
                FF1 = ""

                ' Only R000 is looked for. If R000 is there, every rights column is taken to
                ' exist, and none of the 195 appends below run. A rights column added later needs
                ' its own check here, or tables that already have R000 never receive it.
                For J = 0 To Cat.Tables("USERLIST").Columns.Count - 1
                    ' Every pass fetches the table again through Cat.Tables("USERLIST"), and the
                    ' loop does not stop at a match. Setting the flag again on a later pass leaves
                    ' the same result.
                    If Cat.Tables("USERLIST").Columns(J).Name = "R000" Then
                        ' HAVE is the only value the test below accepts. Any other content of FF1,
                        ' including an empty string, counts as R000 not found.
                        FF1 = "HAVE"
                    End If
                Next
                ' This one test on R000 decides for all 195 rights columns at once, whether the
                ' table has none of them or all but R000.
                If FF1 <> "HAVE" Then
                    ' Appending a name the table already has fails and is skipped, because errors
                    ' are ignored. So a table that lacks R000 but has some other rights columns
                    ' only gains the ones it is missing.
                    Cat.Tables("USERLIST").Columns.Append("R000", ADOX.DataTypeEnum.adVarWChar, 1)
                    ' The property is set through Cat.Tables after the append, because Jet's
                    ' provider-specific column properties can only be reached once the column
                    ' belongs to a table in a catalog. -1 is the COM value for True and allows
                    ' empty strings in the column. This branch sets only this property, while the
                    ' create path above sets only the nullable attribute.
                    Cat.Tables("USERLIST").Columns("R000").Properties("Jet OLEDB:allow zero length").Value = -1

                    ' When the table already has a column of this name, the append fails silently,
                    ' but the property line still finds that existing column and sets the flag on
                    ' it. So duplicates still end up with the allow-zero-length setting.
                    Cat.Tables("USERLIST").Columns.Append("R001", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R001").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R002", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R002").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R003", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R003").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R004", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R004").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R005", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R005").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R006", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R006").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R007", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R007").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R008", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R008").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R009", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R009").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0010 to R0014 are items 10 to 14 of group 00. They follow item 9 here in
                    ' the same order as in the create list.
                    Cat.Tables("USERLIST").Columns.Append("R0010", ADOX.DataTypeEnum.adVarWChar, 1)
                    ' Each property line looks its column up by name. So the name in the append
                    ' and the name in the property line must match: a mismatch would set the flag
                    ' on no column, and the error would be swallowed.
                    Cat.Tables("USERLIST").Columns("R0010").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0011", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0011").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0012", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0012").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0013", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0013").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0014", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0014").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 01 in the upgrade list starts here. Every pair reaches the table in
                    ' the file through Cat.Tables("USERLIST"), because tbl is already Nothing and
                    ' held only the discarded definition.
                    Cat.Tables("USERLIST").Columns.Append("R010", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R010").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R011", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R011").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R012", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R012").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R013", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R013").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R014", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R014").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R015", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R015").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R016", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R016").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R017", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R017").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R018", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R018").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R019", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R019").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' If an append fails for a reason other than a duplicate name, the property
                    ' line that follows finds no column of that name and also fails. Both errors
                    ' are left only in Err.
                    Cat.Tables("USERLIST").Columns.Append("R0110", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0110").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0111", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0111").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0112", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0112").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0113", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0113").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0114", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0114").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 02 starts here. Each column added here is one character of
                    ' variable-length Unicode text, the same type and size as its match in the
                    ' create list, so both paths agree on the layout of the rights block.
                    Cat.Tables("USERLIST").Columns.Append("R020", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R020").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R021", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R021").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R022", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R022").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R023", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R023").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R024", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R024").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R025", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R025").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R026", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R026").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R027", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R027").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R028", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R028").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R029", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R029").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0210 to R0214 follow R029 here, in the same order as in the create list, so
                    ' both lists can be checked against each other line by line.
                    Cat.Tables("USERLIST").Columns.Append("R0210", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0210").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0211", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0211").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0212", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0212").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0213", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0213").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0214", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0214").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 03 starts here. Rows already in the table get no value in a column
                    ' added now; nothing here sets a default, so those rows read as Null until
                    ' written.
                    Cat.Tables("USERLIST").Columns.Append("R030", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R030").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R031", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R031").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R032", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R032").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R033", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R033").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R034", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R034").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R035", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R035").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R036", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R036").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R037", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R037").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R038", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R038").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R039", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R039").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0310 to R0314 are pairs 56 to 60 of this branch, matching the same rights
                    ' column positions in the create list.
                    Cat.Tables("USERLIST").Columns.Append("R0310", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0310").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0311", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0311").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0312", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0312").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0313", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0313").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0314", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0314").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 04 starts here. As in every group, items 0 to 9 of group 04 come
                    ' before items 10 to 14.
                    Cat.Tables("USERLIST").Columns.Append("R040", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R040").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R041", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R041").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R042", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R042").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R043", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R043").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R044", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R044").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R045", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R045").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R046", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R046").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R047", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R047").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R048", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R048").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R049", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R049").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0410 to R0414 close group 04. The next pair opens group 05 with no blank
                    ' line before it, but it is still a separate append and property set.
                    Cat.Tables("USERLIST").Columns.Append("R0410", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0410").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0411", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0411").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0412", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0412").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0413", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0413").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0414", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0414").Properties("Jet OLEDB:allow zero length").Value = -1

                    ' R050 is the 76th pair of this branch. Its group 05 position is worked out as
                    ' 15×5+0+1 = 76, as in the create list.
                    Cat.Tables("USERLIST").Columns.Append("R050", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R050").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R051", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R051").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R052", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R052").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R053", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R053").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R054", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R054").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R055", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R055").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R056", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R056").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R057", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R057").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R058", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R058").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R059", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R059").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0510 to R0514 are group 05 items 10 to 14. R0513 here is the same column as
                    ' R0513 in the create list.
                    Cat.Tables("USERLIST").Columns.Append("R0510", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0510").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0511", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0511").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0512", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0512").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0513", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0513").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0514", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0514").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 06 starts here. From this point each pair adds to a table that may
                    ' already have close to a hundred rights columns added earlier in this branch.
                    Cat.Tables("USERLIST").Columns.Append("R060", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R060").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R061", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R061").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R062", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R062").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R063", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R063").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R064", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R064").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R065", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R065").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R066", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R066").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R067", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R067").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R068", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R068").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R069", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R069").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0610 to R0614 close group 06 in the upgrade list, as pairs 101 to 105.
                    Cat.Tables("USERLIST").Columns.Append("R0610", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0610").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0611", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0611").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0612", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0612").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0613", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0613").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0614", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0614").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 07 starts here, with R070 as pair 106. Each of these pairs is
                    ' independent, so a failure in one does not stop the next.
                    Cat.Tables("USERLIST").Columns.Append("R070", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R070").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R071", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R071").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R072", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R072").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R073", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R073").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R074", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R074").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R075", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R075").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R076", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R076").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R077", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R077").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R078", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R078").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R079", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R079").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0710 to R0714 finish group 07. Items 10 to 14 are the five-character names
                    ' of the group.
                    Cat.Tables("USERLIST").Columns.Append("R0710", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0710").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0711", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0711").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0712", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0712").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0713", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0713").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0714", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0714").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 08 starts here with R080, pair 121. Its create-list twin has no
                    ' property set, only the nullable attribute.
                    Cat.Tables("USERLIST").Columns.Append("R080", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R080").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R081", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R081").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R082", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R082").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R083", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R083").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R084", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R084").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R085", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R085").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R086", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R086").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R087", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R087").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R088", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R088").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R089", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R089").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0810 to R0814 close group 08 as pairs 131 to 135.
                    Cat.Tables("USERLIST").Columns.Append("R0810", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0810").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0811", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0811").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0812", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0812").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0813", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0813").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0814", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0814").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 09 starts here with R090, pair 136, the last group whose number begins
                    ' with 0.
                    Cat.Tables("USERLIST").Columns.Append("R090", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R090").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R091", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R091").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R092", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R092").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R093", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R093").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R094", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R094").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R095", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R095").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R096", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R096").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R097", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R097").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R098", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R098").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R099", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R099").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R0910 to R0914 are pairs 146 to 150, the end of group 09.
                    Cat.Tables("USERLIST").Columns.Append("R0910", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0910").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0911", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0911").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0912", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0912").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0913", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0913").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R0914", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R0914").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 10 starts here with R100, read as group 10 item 0 under the two-digit
                    ' group rule.
                    Cat.Tables("USERLIST").Columns.Append("R100", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R100").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R101", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R101").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R102", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R102").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R103", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R103").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R104", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R104").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R105", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R105").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R106", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R106").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R107", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R107").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R108", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R108").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R109", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R109").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R1010 to R1014 are group 10 items 10 to 14, pairs 161 to 165.
                    Cat.Tables("USERLIST").Columns.Append("R1010", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1010").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1011", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1011").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1012", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1012").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1013", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1013").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1014", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1014").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' Group 11 starts here with R110, pair 166, and runs to R1114 at pair 180.
                    Cat.Tables("USERLIST").Columns.Append("R110", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R110").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R111", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R111").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R112", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R112").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R113", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R113").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R114", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R114").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R115", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R115").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R116", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R116").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R117", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R117").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R118", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R118").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R119", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R119").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R1110 to R1114 close group 11. Each pair fetches the table twice through the
                    ' catalog, once to append and once to set the property.
                    Cat.Tables("USERLIST").Columns.Append("R1110", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1110").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1111", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1111").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1112", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1112").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1113", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1113").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1114", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1114").Properties("Jet OLEDB:allow zero length").Value = -1

                    ' Group 12, the last, starts here with R120, pair 181.
                    Cat.Tables("USERLIST").Columns.Append("R120", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R120").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R121", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R121").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R122", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R122").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R123", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R123").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R124", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R124").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R125", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R125").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R126", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R126").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R127", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R127").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R128", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R128").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R129", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R129").Properties("Jet OLEDB:allow zero length").Value = -1


                    ' R1210 to R1214 are the last five pairs, ending at pair 195. Once this block
                    ' is done or skipped, control goes on to the index check, whatever the column
                    ' work left in Err.
                    Cat.Tables("USERLIST").Columns.Append("R1210", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1210").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1211", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1211").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1212", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1212").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1213", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1213").Properties("Jet OLEDB:allow zero length").Value = -1

                    Cat.Tables("USERLIST").Columns.Append("R1214", ADOX.DataTypeEnum.adVarWChar, 1)
                    Cat.Tables("USERLIST").Columns("R1214").Properties("Jet OLEDB:allow zero length").Value = -1
                End If
                '--------------------------------Creat Index
                FF1 = ""
                ' The index is checked separately from the R000 test, so a table that already has
                ' all rights columns still gets the index if it lacks one. FF1 was cleared just
                ' before, so the column result does not carry into this test.
                For J = 0 To Cat.Tables("USERLIST").Indexes.Count - 1
                    ' Only index names are compared, not key columns. An index on USERNAME kept
                    ' under some other name is not counted, and a second index named USERNAME is
                    ' then added beside it.
                    If Cat.Tables("USERLIST").Indexes(J).Name = "USERNAME" Then
                        ' HAVE is again the found value. The scan does not stop here, so later
                        ' indexes are still read, but the flag can only be set, never cleared.
                        FF1 = "HAVE"
                    End If
                Next
                ' This is reached when no index in the existing table is named USERNAME, whether
                ' or not the rights columns were just added.
                If FF1 <> "HAVE" Then
                    ' A new Index object is made here because the earlier indx0 was attached to
                    ' the discarded tbl definition.
                    indx0 = New ADOX.Index
                    ' The name must be USERNAME so that the scan above finds it on the next call
                    ' and this step is not repeated.
                    indx0.Name = "USERNAME"
                    ' Same definition as the index built for a new table, so new and upgraded
                    ' files end up with the same index.
                    indx0.Columns.Append("USERNAME", ADOX.DataTypeEnum.adVarWChar, 0)
                    ' This writes the index straight into the existing table in the file. Since
                    ' the index is not unique, rows that already share a user name do not stop it.
                    ' Any failure here is swallowed like the column appends.
                    Cat.Tables("USERLIST").Indexes.Append(indx0)
                End If
                '----------------------------------------------
                FF1 = ""
                ' Both branches close ConnUser before leaving, so the file is not held open by
                ' this routine after setup.
                ConnUser.Close()
                ' After Close, Cat still holds the same connection object, and the next line drops
                ' this routine's reference to it.
                ConnUser = Nothing
                ' Cat is left as Nothing on this path, so any later code that reads Cat must
                ' assign it again first.
                Cat = Nothing
            Else
                ' Reached when the table was just created, and also when the append failed with
                ' any error other than the one tested above. In both cases nothing is checked or
                ' repaired, and the connection is just closed.
                tbl = Nothing
                ' The routine returns normally on this path as well. Nothing here raises the
                ' swallowed error again, so a failed append is not reported from this line.
                ConnUser.Close()
                ' ConnUser is cleared so that a later call builds a new connection rather than
                ' reusing a closed one.
                ConnUser = Nothing
                ' Both exit paths leave Cat and ConnUser as Nothing. tbl is also Nothing on both,
                ' while indx0 and strConn keep their last values.
                Cat = Nothing
            End If

        End If
        '----------------
    End Sub

End Module
