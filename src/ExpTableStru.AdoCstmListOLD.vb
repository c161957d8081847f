' Makes sure a password-protected Jet database file holding a CSTMLIST table exists in the
' OCstmDir folder, and either builds that table from scratch or widens an existing one. It creates
' the file if it is absent, then tries to append a full table definition through an ADOX catalog
' on an ADODB connection, with errors suppressed. If the append fails with one specific error
' code, the existing table is checked in column groups and each missing group is added. The
' routine then records in CslistChange whether SHMK1 is 20 characters wide. If the table was newly
' created, control passes on to FirstOPenFile. It reads and writes module-level state: DbsName,
' TblName, strConn, Cat, CatConn, tbl, FF1 and CslistChange.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Partial Module ExpTableStru
    ''' <summary>
    ''' Takes no arguments and returns nothing; its results are the file and table on disk plus the
    ''' module-level CslistChange value. It holds one catalog and one connection for its whole run
    ''' and releases them on both exit paths. It calls FirstOPenFile only on the fresh-table path,
    ''' so a caller that depends on CslistChange gets a new value only when the table already
    ''' existed.
    ''' </summary>
    Public Sub AdoCstmListOLD()
        ' Serves as the column index in every loop below; the Double is handed to Columns(J),
        ' which Option Strict Off permits by converting it at the call.
        Dim J As Double
        ' DbsName is module-level, so once this routine has run, other code in ExpTableStru sees
        ' it pointing at CSTMLIST.MDB. OCstmDir is concatenated directly, so it must already end
        ' with a path separator.
        DbsName = OCstmDir & "CSTMLIST.MDB"
        ' TblName names the new table in the definition below, but the upgrade branch uses the
        ' literal "CSTMLIST" throughout, so renaming the table means changing both.
        TblName = "CSTMLIST"
        ' Dir returns an empty string when no file matches the path, so this branch runs only when
        ' the database file is missing. An existing file is never recreated, which keeps its data.
        If Trim(Dir(DbsName)) = "" Then
            ' The same password goes into the creation string here and the open string below; if
            ' the two ever differed, the file created here could not be opened on the next line.
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.Catalog
            ' Catalog.Create writes a new, empty Jet database file at the Data Source path,
            ' protected by the given password.
            Cat.Create(strConn)
            ' Releasing this catalog before a second one is opened below means both paths, new
            ' file or existing file, reach the table step in the same state.
            Cat = Nothing
        End If
        ' This fresh catalog is bound to the open connection below, so every later schema change
        ' goes through that one connection.
        Cat = New ADOX.Catalog()
        CatConn = New ADODB.Connection
        ' The connection string is built inline here rather than reusing strConn, because strConn
        ' is set only when the file had to be created.
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' With ActiveConnection set, Cat.Tables reflects the tables already stored in the file.
        ' The upgrade branch depends on this when it reads Cat.Tables("CSTMLIST").
        Cat.ActiveConnection = CatConn
        ' Every error from here to the end of the routine is ignored and execution moves to the
        ' next line. Err keeps the most recent error number, so the test after Tables.Append sees
        ' whatever was raised last before it, including anything raised while the columns and
        ' indexes were being defined.
        On Error Resume Next

        ' Builds the complete table definition in memory. Nothing reaches the file until
        ' Cat.Tables.Append, so this whole block has no effect on disk when the table already
        ' exists.
        tbl = New ADOX.Table
        With tbl
            ' ParentCatalog is set before any column is added, so the columns belong to the
            ' catalog's provider.
            .ParentCatalog = Cat
            .Name = TblName

            ' Text columns use adVarWChar, which is variable-length Unicode text; the third
            ' argument is the maximum number of characters. Here SNME holds at most 14.
            .Columns.Append("SNME", ADOX.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("NAMEA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NAMEB", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("ADDA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDB", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDC", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDD", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("TEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("TEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("FAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("FAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("EMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("EMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("CNTY", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("TERM", ADOX.DataTypeEnum.adVarWChar, 30)
            ' FRT and PRFT are the only numeric columns in the table; both are doubles.
            .Columns.Append("FRT", ADOX.DataTypeEnum.adDouble, 7)
            .Columns.Append("PRFT", ADOX.DataTypeEnum.adDouble, 7)

            .Columns.Append("GRADE", ADOX.DataTypeEnum.adVarWChar, 30)
            ' SDTE is the only date column; every other column apart from FRT and PRFT is text.
            .Columns.Append("SDTE", ADOX.DataTypeEnum.adDate, 10)

            ' SHMK1 is created here at 30 characters. Later, the upgrade branch reads the
            ' DefinedSize of SHMK1 from an existing table to set CslistChange, which becomes "Y"
            ' only if that size is 20.
            .Columns.Append("SHMK1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK3", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK4", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK5", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK6", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK7", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK8", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK9", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SHMK10", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("BOSS", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSSTEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("BOSSCEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERATEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERACEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERB", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERBTEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERBCEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERC", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERCTEL", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OPERCCEL", ADOX.DataTypeEnum.adVarWChar, 30)

            .Columns.Append("CODE", ADOX.DataTypeEnum.adVarWChar, 14)

            ' RMK01 to RMK30 form the first column group that the upgrade branch checks for; in an
            ' existing table, the presence of RMK01 is taken to mean all thirty are there.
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

            ' OTNAMEA through UNINBR form the second upgradable group, detected in an existing
            ' table by OTNAMEA alone.
            .Columns.Append("OTNAMEA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTNAMEB", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTADDA", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTADDB", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTADDC", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTADDD", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTTEL1", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTTEL2", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("OTFAX1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("OTFAX2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("OTEMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("OTEMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)

            ' The SDMK columns start the largest upgradable group, which also covers OLN11 to
            ' OLN50, TERM1 to TERM10, WEB1 and WEB2. The upgrade branch checks only for SDMK1 to
            ' decide whether to add all of them.
            .Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20)

            ' OLN numbering begins at 11; these 40 columns are each 80 characters wide.
            .Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)

            ' TERM1 to TERM10 are separate from the 30-character TERM column defined earlier.
            .Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
            .Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)

            ' WEB1 and WEB2 are the widest columns in the table, at 100 characters each.
            .Columns.Append("WEB1", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Append("WEB2", ADOX.DataTypeEnum.adVarWChar, 100)

            ' QDLR and CFTCBM make up the fourth upgradable group, detected by QDLR alone.
            .Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)

            .Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)

            ' ADDE and ADDF make up the last upgradable group, detected by ADDE alone. They are
            ' kept separate from ADDA to ADDD so that older tables can receive them.
            .Columns.Append("ADDE", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("ADDF", ADOX.DataTypeEnum.adVarWChar, 30)

            ' Counted one by one, 151 columns are appended above, so J runs from 0 to 150. Any
            ' column added above is covered automatically, because the bound is read from
            ' tbl.Columns.Count.
            For J = 0 To tbl.Columns.Count - 1
                ' Every column in a newly created table accepts Null. Columns added by the upgrade
                ' branch get the allow-zero-length property instead, so they accept empty strings.
                .Columns(J).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next

            ' Each index takes the name of its single column. Columns are appended to the indexes
            ' by name, so a renamed column above must also be renamed here.
            .Indexes.Append("SNME", "SNME")
            .Indexes.Append("NAMEA", "NAMEA")
            .Indexes.Append("CNTY", "CNTY")
            .Indexes.Append("TEL1", "TEL1")
        End With
        ' This is the single step that writes the new table to the file. If the table is already
        ' there, the call fails, and On Error Resume Next passes the failure on to the Err test
        ' below.
        Cat.Tables.Append(tbl)
        ' Only this one error number is treated as meaning the table is already there, and it
        ' starts the upgrade path. Success, or any other error number, goes to the Else branch and
        ' on to FirstOPenFile.
        If Err.Number = -2147217857 Then
            ' The in-memory definition is discarded on this path; from here on, the code works
            ' only on the stored table through Cat.Tables("CSTMLIST").
            tbl = Nothing
            ' FF1 is a module-level flag reused for each group below; it is cleared before every
            ' scan so that a "HAVE" left over from one group cannot hide a missing one.
            FF1 = ""
            ' Performs a linear scan by exact name. Columns.Count is read again on each pass of a
            ' later scan, so columns added by an earlier group are counted there.
            For J = 0 To Cat.Tables("CSTMLIST").Columns.Count - 1
                If Cat.Tables("CSTMLIST").Columns(J).Name = "RMK01" Then FF1 = "HAVE"
            Next J
            ' Example: a table that lacks RMK01 leaves FF1 empty, so all thirty RMK columns are
            ' appended, 60 schema calls in all. A table that already has RMK01 skips the whole
            ' block, even if some later RMK column is missing.
            If FF1 <> "HAVE" Then
                ' Each Columns.Append on a table that is already stored changes the file right
                ' away through the active connection; there is no transaction, so a failure part
                ' way through leaves the columns added before it in place.
                Cat.Tables("CSTMLIST").Columns.Append("RMK01", ADOX.DataTypeEnum.adVarWChar, 75)
                ' Allow zero length is set to True right after each append, so the column will
                ' store an empty string as well as Null; the column has to exist before its
                ' Properties can be reached, which is why each setting follows its Append.
                Cat.Tables("CSTMLIST").Columns("RMK01").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK02", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK02").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK03", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK03").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK04", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK04").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK05", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK05").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK06", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK06").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK07", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK07").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK08", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK08").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK09", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK09").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK10", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK10").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK11", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK11").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK12", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK12").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK13", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK13").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK14", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK14").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK15", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK15").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK16", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK16").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK17", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK17").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK18", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK18").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK19", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK19").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK20", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK20").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK21", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK21").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK22", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK22").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK23", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK23").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK24", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK24").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK25", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK25").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK26", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK26").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK27", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK27").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK28", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK28").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK29", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK29").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("RMK30", ADOX.DataTypeEnum.adVarWChar, 75)
                Cat.Tables("CSTMLIST").Columns("RMK30").Properties("Jet OLEDB:allow zero length").Value = True
            End If

            ' Clears the flag again so that the OTNAMEA scan starts from a known state, whatever
            ' the RMK scan found.
            FF1 = ""
            For J = 0 To Cat.Tables("CSTMLIST").Columns.Count - 1
                If Cat.Tables("CSTMLIST").Columns(J).Name = "OTNAMEA" Then FF1 = "HAVE"
            Next J
            ' Adds all thirteen columns of this group only when OTNAMEA is absent, with the same
            ' types and sizes as in the fresh definition: OTFAX1 and OTFAX2 at 20, the OTEMAIL
            ' columns at 40 and UNINBR at 10.
            If FF1 <> "HAVE" Then
                Cat.Tables("CSTMLIST").Columns.Append("OTNAMEA", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTNAMEA").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTNAMEB", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTNAMEB").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTADDA", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTADDA").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTADDB", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTADDB").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTADDC", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTADDC").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTADDD", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTADDD").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTTEL1", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTTEL1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTTEL2", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("OTTEL2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTFAX1", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("OTFAX1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTFAX2", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("OTFAX2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTEMAIL1", ADOX.DataTypeEnum.adVarWChar, 40)
                Cat.Tables("CSTMLIST").Columns("OTEMAIL1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OTEMAIL2", ADOX.DataTypeEnum.adVarWChar, 40)
                Cat.Tables("CSTMLIST").Columns("OTEMAIL2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("UNINBR", ADOX.DataTypeEnum.adVarWChar, 10)
                Cat.Tables("CSTMLIST").Columns("UNINBR").Properties("Jet OLEDB:allow zero length").Value = True
            End If

            ' Resets the flag before the SDMK1 scan for the largest group.
            FF1 = ""
            For J = 0 To Cat.Tables("CSTMLIST").Columns.Count - 1
                If Cat.Tables("CSTMLIST").Columns(J).Name = "SDMK1" Then FF1 = "HAVE"
            Next J
            ' When SDMK1 is missing, 64 columns are added in this order: 10 SDMK, 40 OLN, 10 TERM
            ' and 2 WEB. Sizes match the fresh definition, so old and new tables end up with the
            ' same column widths.
            If FF1 <> "HAVE" Then
                Cat.Tables("CSTMLIST").Columns.Append("SDMK1", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK2", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK3", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK3").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK4", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK4").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK5", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK5").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK6", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK6").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK7", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK7").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK8", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK8").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK9", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK9").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("SDMK10", ADOX.DataTypeEnum.adVarWChar, 20)
                Cat.Tables("CSTMLIST").Columns("SDMK10").Properties("Jet OLEDB:allow zero length").Value = True
                ' The OLN columns sit inside the SDMK1 check, so a table that has SDMK1 but no OLN
                ' columns will not receive them.
                Cat.Tables("CSTMLIST").Columns.Append("OLN11", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN11").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN12", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN12").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN13", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN13").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN14", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN14").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN15", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN15").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN16", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN16").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN17", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN17").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN18", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN18").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN19", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN19").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN20", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN20").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN21", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN21").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN22", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN22").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN23", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN23").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN24", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN24").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN25", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN25").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN26", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN26").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN27", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN27").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN28", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN28").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN29", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN29").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN30", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN30").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN31", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN31").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN32", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN32").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN33", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN33").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN34", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN34").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN35", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN35").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN36", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN36").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN37", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN37").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN38", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN38").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN39", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN39").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN40", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN40").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN41", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN41").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN42", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN42").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN43", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN43").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN44", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN44").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN45", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN45").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN46", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN46").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN47", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN47").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN48", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN48").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN49", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN49").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("OLN50", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("OLN50").Properties("Jet OLEDB:allow zero length").Value = True

                ' The TERM1 to TERM10 columns also rely on the SDMK1 check; they are not probed on
                ' their own.
                Cat.Tables("CSTMLIST").Columns.Append("TERM1", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM2", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM2").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM3", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM3").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM4", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM4").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM5", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM5").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM6", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM6").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM7", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM7").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM8", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM8").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM9", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM9").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("TERM10", ADOX.DataTypeEnum.adVarWChar, 80)
                Cat.Tables("CSTMLIST").Columns("TERM10").Properties("Jet OLEDB:allow zero length").Value = True

                ' WEB1 and WEB2 close the SDMK1 group, so they too are added only when SDMK1 is
                ' absent.
                Cat.Tables("CSTMLIST").Columns.Append("WEB1", ADOX.DataTypeEnum.adVarWChar, 100)
                Cat.Tables("CSTMLIST").Columns("WEB1").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("WEB2", ADOX.DataTypeEnum.adVarWChar, 100)
                Cat.Tables("CSTMLIST").Columns("WEB2").Properties("Jet OLEDB:allow zero length").Value = True
            End If

            ' Resets the flag before the QDLR scan, which decides whether QDLR and CFTCBM are
            ' added.
            FF1 = ""
            For J = 0 To Cat.Tables("CSTMLIST").Columns.Count - 1
                If Cat.Tables("CSTMLIST").Columns(J).Name = "QDLR" Then FF1 = "HAVE"
            Next J
            ' QDLR is added with 3 characters and CFTCBM with 1, matching the fresh definition, so
            ' data written to either kind of table fits the same widths.
            If FF1 <> "HAVE" Then
                Cat.Tables("CSTMLIST").Columns.Append("QDLR", ADOX.DataTypeEnum.adVarWChar, 3)
                Cat.Tables("CSTMLIST").Columns("QDLR").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("CFTCBM", ADOX.DataTypeEnum.adVarWChar, 1)
                Cat.Tables("CSTMLIST").Columns("CFTCBM").Properties("Jet OLEDB:allow zero length").Value = True
            End If

            ' Resets the flag before the ADDE scan.
            FF1 = ""
            For J = 0 To Cat.Tables("CSTMLIST").Columns.Count - 1
                If Cat.Tables("CSTMLIST").Columns(J).Name = "ADDE" Then FF1 = "HAVE"
            Next J
            ' When ADDE is absent, ADDE and ADDF are added at 30 characters each. The groups run
            ' in a fixed order, so the columns appended to an older table end up in the same
            ' relative order as in a fresh one.
            If FF1 <> "HAVE" Then
                Cat.Tables("CSTMLIST").Columns.Append("ADDE", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("ADDE").Properties("Jet OLEDB:allow zero length").Value = True
                Cat.Tables("CSTMLIST").Columns.Append("ADDF", ADOX.DataTypeEnum.adVarWChar, 30)
                Cat.Tables("CSTMLIST").Columns("ADDF").Properties("Jet OLEDB:allow zero length").Value = True
            End If



            ' Clears FF1 once the checks are done, so code that reads this module-level flag later
            ' will not find a leftover "HAVE".
            FF1 = ""
            ' DefinedSize is the maximum character count the column was stored with. A table whose
            ' SHMK1 was stored at 20 gives "Y", and one at 30, the size used in the fresh
            ' definition, gives "N". No group above changes SHMK1, so this reflects the table as
            ' it was found.
            If Cat.Tables("CSTMLIST").Columns("SHMK1").DefinedSize = 20 Then
                CslistChange = "Y"
            Else
                CslistChange = "N"
            End If
            ' Closing the connection and releasing the catalog ends this routine's hold on the
            ' file on the upgrade path; FirstOPenFile is not called here.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        Else
            ' This path covers a successful Tables.Append, and also any failure with an error
            ' number other than the one tested above. The definition object is released before the
            ' connection is closed.
            tbl = Nothing
            ' The connection is closed before FirstOPenFile runs, so that routine does not share
            ' this routine's connection or catalog.
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
            ' Called only on this path, that is, after a new table has been written or an
            ' unrecognised error has occurred; CslistChange is not set on this path.
            Call FirstOPenFile()
        End If

    End Sub

End Module
