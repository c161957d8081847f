' Opens the Jet database file that holds the PIRECORD table, and builds or upgrades it when
' needed, using the PSWD password from ProSinMdl01. AdoCmbMore picks the file path and creates an
' empty database file if none exists. It then uses ADOX to try to add a complete PIRECORD table
' with a two-column PINUMBER index. Under On Error Resume Next, the error from that append chooses
' the path. One specific error code leads to an in-place upgrade of the existing table: it adds
' missing column groups, drops PK01 to PK20, restores the index and sets CmbMoreChange. Any other
' outcome discards the table object and moves on to FirstOPenFile. State passes through shared
' variables such as DbsName, Cat, CatConn, tbl, indx0 and FF1, which this routine sets and then
' releases.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports ADOX
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Data.OleDb

Partial Module ExpBrarorexA

    ''' <summary>
    ''' Takes no parameters and returns nothing; all its work goes through shared variables. It
    ''' depends on the Jet 4.0 OLE DB provider and the ADOX and ADODB COM libraries, because both
    ''' file creation and schema changes go through them.
    ''' </summary>
    Public Sub AdoCmbMore()
        ' A TODES value of TEMP puts the database in a fixed folder on drive C. Any other value,
        ' including empty, puts it in PkDir. PkDir is joined to the file name with no separator,
        ' so it needs its own trailing backslash: a PkDir of D:\DATA\ gives D:\DATA\CMBMORE.MDB.
        If TODES = "TEMP" Then
            DbsName = "C:\TOPEXP\CMBMORE.MDB"
        Else
            DbsName = PkDir & "CMBMORE.MDB"
        End If

        ' TblName is set only here. The upgrade branch below names the table with the literal
        ' PIRECORD, so renaming the table means changing both places.
        TblName = "PIRECORD"
        ' Dir returns an empty string when no file matches the path, so a missing database is
        ' first created empty. The table is added in the steps after this block, for new and
        ' existing files alike.
        If Trim(Dir(DbsName)) = "" Then '無檔案 , 開一個新檔
            ' This creation string and the Open string below must carry the same PSWD value, or a
            ' file made here cannot be reopened by the next step.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";"
            Cat = New Catalog()
            ' Catalog.Create writes the database file and leaves the catalog holding an open
            ' connection to it. That connection is closed and the catalog released before a
            ' separate connection is opened below, so only one connection stays in use.
            Cat.Create(strConn)
            CType(Cat.ActiveConnection, ADODB.Connection).Close()
            Cat = Nothing
        End If

        Cat = New Catalog()
        CatConn = New ADODB.Connection
        ' On Error Resume Next only takes effect two lines later, so a failure of this Open is
        ' raised to the caller and is not skipped.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        Cat.ActiveConnection = CatConn
        ' From here to the end, each failing statement is skipped and execution carries on with
        ' the next line, while Err keeps the failure so the table append can be tested below. This
        ' means any step in the upgrade branch can fail without notice.
        On Error Resume Next
        ' The table is built in memory and reaches the file only when it is appended to
        ' Cat.Tables. That append is the step whose error decides between a new table and an
        ' upgrade.
        tbl = New Table()

        With tbl '寫入欄位'
            ' ParentCatalog ties the table to the open catalog before any columns are added, which
            ' lets provider-specific column properties be resolved against it.
            .ParentCatalog = Cat
            .Name = TblName


            ' A new table gets its columns in the order they are appended here. For adVarWChar
            ' text columns, the third argument is the maximum number of characters, so PINUMBER
            ' holds up to 14.
            .Columns.Append("PINUMBER", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("ODRNBR", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("CSODR", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("DATE", DataTypeEnum.adVarWChar, 20)

            .Columns.Append("CUSTOMER", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCCSTM", DataTypeEnum.adVarWChar, 60)

            .Columns.Append("TLE", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("ADDRESS", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADA", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("CITY", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADB", DataTypeEnum.adVarWChar, 60)

            .Columns.Append("COUNTRY", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("TERMS", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("PTERM", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("HEAD", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("RATE", DataTypeEnum.adDouble, 7)
            .Columns.Append("QRAT", DataTypeEnum.adDouble, 7)
            .Columns.Append("QPFT", DataTypeEnum.adDouble, 7)

            .Columns.Append("QDLR", DataTypeEnum.adVarWChar, 3)

            .Columns.Append("QCAC", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("FREIGHT", DataTypeEnum.adDouble, 7)
            .Columns.Append("AM", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("MRP", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("TYPE", DataTypeEnum.adVarWChar, 3)

            .Columns.Append("MAKER", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("KEYIN", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("PUMRK", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("SHMK", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("INSTK", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("OTMKA", DataTypeEnum.adVarWChar, 1)
            .Columns.Append("OTMKB", DataTypeEnum.adVarWChar, 1)

            .Columns.Append("TODRNBR", DataTypeEnum.adVarWChar, 14)

            ' ODRDTE and the other adDate columns hold real date values. DATE above is different:
            ' it is a 20-character text column.
            .Columns.Append("ODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("DELDTE", DataTypeEnum.adDate, 10)

            .Columns.Append("NODRDTE", DataTypeEnum.adDate, 10)
            .Columns.Append("NDELDTE", DataTypeEnum.adDate, 10)

            .Columns.Append("TERM1", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("TERM4", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", DataTypeEnum.adVarWChar, 80)

            ' SHMK1 is created 30 characters wide. Near the end of the upgrade branch, an existing
            ' file's SHMK1 width is compared with 20 to set CmbMoreChange.
            .Columns.Append("SHMK1", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK10", DataTypeEnum.adVarWChar, 30)


            .Columns.Append("SDMK1", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", DataTypeEnum.adVarWChar, 20)


            ' OLN11 to OLN20 plus the OLN21 to OLN50 run below make 40 text columns of 80
            ' characters. The upgrade branch adds OLN21 to OLN50 to tables that stop at OLN20.
            .Columns.Append("OLN11", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", DataTypeEnum.adVarWChar, 80)

            '新增 20050712
            .Columns.Append("OLN21", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN31", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", DataTypeEnum.adVarWChar, 80)

            '新增 輸出金額
            .Columns.Append("FOBA", DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTA", DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUA", DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFA", DataTypeEnum.adDouble, 11)

            ' This is six text columns of 55 characters followed by six double columns with
            ' matching numeric suffixes. The OTDE, OTPI and OTDI groups below have the same
            ' six-plus-six shape.
            .Columns.Append("OTPN1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPN6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPNA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPNA6", DataTypeEnum.adDouble, 9)

            .Columns.Append("OTDE1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDE6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDEA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDEA6", DataTypeEnum.adDouble, 9)

            '修改   說明
            .Columns.Append("FOBI", DataTypeEnum.adDouble, 11)
            .Columns.Append("FRTI", DataTypeEnum.adDouble, 11)
            .Columns.Append("ISUI", DataTypeEnum.adDouble, 11)
            .Columns.Append("CIFI", DataTypeEnum.adDouble, 11)

            .Columns.Append("OTPI1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPI6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTPIA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTPIA6", DataTypeEnum.adDouble, 9)

            .Columns.Append("OTDI1", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI2", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI3", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI4", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI5", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDI6", DataTypeEnum.adVarWChar, 55)
            .Columns.Append("OTDIA1", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA2", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA3", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA4", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA5", DataTypeEnum.adDouble, 9)
            .Columns.Append("OTDIA6", DataTypeEnum.adDouble, 9)

            .Columns.Append("LSTRM", DataTypeEnum.adVarWChar, 62)

            .Columns.Append("UDLR", DataTypeEnum.adVarWChar, 18)

            .Columns.Append("SHDT", DataTypeEnum.adVarWChar, 14)

            .Columns.Append("VESSEL", DataTypeEnum.adVarWChar, 50)

            .Columns.Append("SHPRT", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("TRSPT", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("DESTN", DataTypeEnum.adVarWChar, 50)
            .Columns.Append("DESA", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESB", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("LCID", DataTypeEnum.adVarWChar, 55)

            .Columns.Append("LCOPDT", DataTypeEnum.adVarWChar, 51)

            .Columns.Append("LCBK", DataTypeEnum.adVarWChar, 55)

            .Columns.Append("LIDMK", DataTypeEnum.adVarWChar, 1)


            .Columns.Append("INT11", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT12", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT13", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("INT14", DataTypeEnum.adVarWChar, 80)

            .Columns.Append("BLNBR", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("INDT", DataTypeEnum.adVarWChar, 30)

            .Columns.Append("INNBR", DataTypeEnum.adVarWChar, 14)


            .Columns.Append("PKGS1", DataTypeEnum.adVarWChar, 45)
            .Columns.Append("PKGS2", DataTypeEnum.adVarWChar, 45)

            .Columns.Append("PKCBC", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("WTCBC", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKINV", DataTypeEnum.adVarWChar, 15)

            .Columns.Append("WTINV", DataTypeEnum.adVarWChar, 3)
            .Columns.Append("PKNOS", DataTypeEnum.adVarWChar, 40)

            .Columns.Append("LCNO", DataTypeEnum.adVarWChar, 25)

            .Columns.Append("BCTRM", DataTypeEnum.adVarWChar, 20)
            .Columns.Append("BCTM1", DataTypeEnum.adVarWChar, 40)
            .Columns.Append("BCTM2", DataTypeEnum.adVarWChar, 40)

            '新增 BATCH 20050801
            .Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
            '新增 實際受單銀行 .ACOdr
            .Columns.Append("ACODR", DataTypeEnum.adVarWChar, 14)
            '新增 保險費率
            .Columns.Append("INSUR", DataTypeEnum.adDouble, 8)
            '新增 其他出貨人 ID
            .Columns.Append("OTRODR", DataTypeEnum.adVarWChar, 14)
            '新增  20080610  INDT2 及 20080621 ADDR2
            .Columns.Append("INDT2", DataTypeEnum.adVarWChar, 30)
            ' Each column from BATCH to the end of this list is also checked for in the upgrade
            ' branch and added when missing. A column added here for new files needs a matching
            ' check there, or existing files will never receive it.
            .Columns.Append("ADDR2", DataTypeEnum.adVarWChar, 60)
            .Columns.Append("LCADC", DataTypeEnum.adVarWChar, 60)

            '新增 20090116 備註詳細內容
            .Columns.Append("DESC", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESD", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESE", DataTypeEnum.adVarWChar, 80)
            .Columns.Append("DESF", DataTypeEnum.adVarWChar, 80)

            '新增 20090918 CMISPCNT CMISAMT
            .Columns.Append("CMISPCNT", DataTypeEnum.adDouble, 5)
            .Columns.Append("CMISAMT", DataTypeEnum.adDouble, 10)

            '新增  20100922
            .Columns.Append("INSPECTER", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIPPING", DataTypeEnum.adVarWChar, 15)
            .Columns.Append("SHIPOUTDATE", DataTypeEnum.adDate, 10)
            Dim i As Integer
            ' This runs after all columns are appended, so it covers the whole list. Assigning
            ' adColNullable replaces any other attribute flags and lets each column of a new table
            ' accept Null. Columns added by the upgrade branch do not get this attribute; they
            ' only get the allow zero length property.
            For i = 0 To tbl.Columns.Count - 1
                .Columns(i).Attributes = ColumnAttributesEnum.adColNullable
            Next i
        End With

        '設定索引 

        indx0 = New Index()
        ' The index spans PINUMBER and then BATCH, so both columns must exist in the table before
        ' the index is appended. Unique is not set, so this index does not reject two rows with
        ' the same pair.
        With indx0
            .Name = "PINUMBER"
            .Columns.Append("PINUMBER")
            .Columns.Append("BATCH")
        End With
        ' Adding the index to the in-memory table first means the table and its index reach the
        ' file in one append.
        tbl.Indexes.Append(indx0)
        Cat.Tables.Append(tbl)
        ' Err still holds the last error raised since On Error Resume Next, normally the one from
        ' the table append. Only this code leads into the upgrade of the PIRECORD table already in
        ' the file. Success, or any other error, goes to the Else branch.
        If Err.Number = -2147217857 Then
            ' The table object that was never appended is dropped. From here on, every step works
            ' on the stored table, looked up by name through Cat.Tables.
            tbl = Nothing
            ' FF1 acts as a found flag. It is reset to empty, a scan over the column names sets it
            ' to HAVE on an exact match, and the group is appended only if the flag stays empty.
            ' The same reset, scan and append pattern repeats for every group below.
            FF1 = ""
            Dim ii As Integer
            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "BATCH" Then
                    FF1 = "HAVE"
                End If
            Next
            ' BATCH alone decides whether all three columns are added. A table that already has
            ' BATCH gets no check for ACODR or INSUR.
            If FF1 <> "HAVE" Then

                ' Columns appended here go after the existing ones, so in an upgraded file they
                ' sit in a different position than in a newly created table.
                Cat.Tables("PIRECORD").Columns.Append("BATCH", DataTypeEnum.adVarWChar, 2)
                ' The property is set by name right after the append, so the column must already
                ' exist. A value of -1 is True in VB, which allows empty strings to be stored.
                Cat.Tables("PIRECORD").Columns("BATCH").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("ACODR", DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("ACODR").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("INSUR", DataTypeEnum.adDouble, 8)
                Cat.Tables("PIRECORD").Columns("INSUR").Properties("Jet OLEDB:allow zero length").Value = -1

            End If
            '--
            FF1 = ""
            FF1 = ""

            ' OTRODR is checked for and added on its own, with the same 14-character width a new
            ' table gives it.
            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "OTRODR" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                Cat.Tables("PIRECORD").Columns.Append("OTRODR", DataTypeEnum.adVarWChar, 14)
                Cat.Tables("PIRECORD").Columns("OTRODR").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '--
            FF1 = ""
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "INDT2" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' INDT2 is also a single-column group, 30 characters wide as in a new table.
                Cat.Tables("PIRECORD").Columns.Append("INDT2", DataTypeEnum.adVarWChar, 30)
                Cat.Tables("PIRECORD").Columns("INDT2").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '--
            FF1 = ""
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "ADDR2" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' ADDR2 decides for both columns. When it is missing, ADDR2 and LCADC are added
                ' together, and LCADC has no check of its own.
                Cat.Tables("PIRECORD").Columns.Append("ADDR2", DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("ADDR2").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("LCADC", DataTypeEnum.adVarWChar, 60)
                Cat.Tables("PIRECORD").Columns("LCADC").Properties("Jet OLEDB:allow zero length").Value = -1
            End If
            '--
            FF1 = ""
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "DESC" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' DESC decides whether the four 80-character columns DESC, DESD, DESE and DESF are
                ' added as one group.
                Cat.Tables("PIRECORD").Columns.Append("DESC", DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESC").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("DESD", DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESD").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("DESE", DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESE").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("DESF", DataTypeEnum.adVarWChar, 80)
                Cat.Tables("PIRECORD").Columns("DESF").Properties("Jet OLEDB:allow zero length").Value = -1

            End If
            '--
            FF1 = ""
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "CMISPCNT" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' CMISPCNT decides for both commission columns. CMISAMT is added with it and is
                ' never checked separately.
                Cat.Tables("PIRECORD").Columns.Append("CMISPCNT", DataTypeEnum.adDouble, 5)
                Cat.Tables("PIRECORD").Columns("CMISPCNT").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("CMISAMT", DataTypeEnum.adDouble, 10)
                Cat.Tables("PIRECORD").Columns("CMISAMT").Properties("Jet OLEDB:allow zero length").Value = -1

            End If
            '--
            FF1 = ""
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "INSPECTER" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then

                ' INSPECTER decides for three columns: the two 15-character text columns and the
                ' SHIPOUTDATE date column.
                Cat.Tables("PIRECORD").Columns.Append("INSPECTER", DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("INSPECTER").Properties("Jet OLEDB:allow zero length").Value = -1


                Cat.Tables("PIRECORD").Columns.Append("SHIPPING", DataTypeEnum.adVarWChar, 15)
                Cat.Tables("PIRECORD").Columns("SHIPPING").Properties("Jet OLEDB:allow zero length").Value = -1

                Cat.Tables("PIRECORD").Columns.Append("SHIPOUTDATE", DataTypeEnum.adDate, 10)
                Cat.Tables("PIRECORD").Columns("SHIPOUTDATE").Properties("Jet OLEDB:allow zero length").Value = -1


            End If
            '--
            FF1 = ""

            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "OLN21" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then
                ' OLN21 to OLN50 are added together, keyed on OLN21 alone.
                Dim kk As Integer
                ' Each name is built by joining text and number, so kk = 21 gives OLN21. All
                ' thirty get the 80-character width a new table uses.
                For kk = 21 To 50
                    Cat.Tables("PIRECORD").Columns.Append("OLN" & kk, DataTypeEnum.adVarWChar, 80)
                    Cat.Tables("PIRECORD").Columns("OLN" & kk).Properties("Jet OLEDB:allow zero length").Value = -1
                Next kk
            End If
            '--delete 20070528
            FF1 = ""
            FF1 = ""

            ' PK01 decides whether PK01 to PK20 are removed. A table created by this routine never
            ' has these twenty columns.
            For ii = 0 To Cat.Tables("PIRECORD").Columns.Count - 1
                If Cat.Tables("PIRECORD").Columns(ii).Name = "PK01" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 = "HAVE" Then
                ' Each Delete is its own statement. Under On Error Resume Next, a missing PK
                ' column is skipped and the rest are still removed.
                Cat.Tables("PIRECORD").Columns.Delete("PK01")
                Cat.Tables("PIRECORD").Columns.Delete("PK02")
                Cat.Tables("PIRECORD").Columns.Delete("PK03")
                Cat.Tables("PIRECORD").Columns.Delete("PK04")
                Cat.Tables("PIRECORD").Columns.Delete("PK05")
                Cat.Tables("PIRECORD").Columns.Delete("PK06")
                Cat.Tables("PIRECORD").Columns.Delete("PK07")
                Cat.Tables("PIRECORD").Columns.Delete("PK08")
                Cat.Tables("PIRECORD").Columns.Delete("PK09")
                Cat.Tables("PIRECORD").Columns.Delete("PK10")
                Cat.Tables("PIRECORD").Columns.Delete("PK11")
                Cat.Tables("PIRECORD").Columns.Delete("PK12")
                Cat.Tables("PIRECORD").Columns.Delete("PK13")
                Cat.Tables("PIRECORD").Columns.Delete("PK14")
                Cat.Tables("PIRECORD").Columns.Delete("PK15")
                Cat.Tables("PIRECORD").Columns.Delete("PK16")
                Cat.Tables("PIRECORD").Columns.Delete("PK17")
                Cat.Tables("PIRECORD").Columns.Delete("PK18")
                Cat.Tables("PIRECORD").Columns.Delete("PK19")
                Cat.Tables("PIRECORD").Columns.Delete("PK20")
            End If
            '-- delete end
            ''新增 INDEX
            FF1 = ""
            FF1 = ""
            Dim jj As Integer
            ' The index check runs after the BATCH group has been added. That order matters
            ' because the PINUMBER index covers BATCH; run earlier on a table without BATCH, the
            ' append would fail without notice.
            For jj = 0 To Cat.Tables("PIRECORD").Indexes.Count - 1
                If Cat.Tables("PIRECORD").Indexes(jj).Name = "PINUMBER" Then
                    FF1 = "HAVE"
                End If
            Next
            If FF1 <> "HAVE" Then

                ' This uses the same definition as the index on a new table, so upgraded and new
                ' files end up with the same index.
                indx0 = New Index()
                With indx0
                    .Name = "PINUMBER"
                    .Columns.Append("PINUMBER")
                    .Columns.Append("BATCH")
                End With
                Cat.Tables("PIRECORD").Indexes.Append(indx0)
            End If


            FF1 = ""

            ' An existing file whose SHMK1 column is 20 characters wide gives Y, while one at the
            ' 30-character width this routine creates gives N. CmbMoreChange is set only in this
            ' branch, so the Else path leaves it as it was.
            If Cat.Tables("PIRECORD").Columns("SHMK1").DefinedSize = 20 Then
                CmbMoreChange = "Y"
            Else
                CmbMoreChange = "N"
            End If


            ' The upgrade branch releases the connection and catalog here and ends without calling
            ' FirstOPenFile, unlike the Else branch.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else

            ' This branch runs when the full table was appended, which includes the first use of a
            ' newly created file, and also when the append failed with any other error. The
            ' connection is closed and released before FirstOPenFile runs.
            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            FirstOPenFile()

        End If


    End Sub

End Module
