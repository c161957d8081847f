' Fills TABLE1 in UNITFILE\UNITSTD.MDB under DistDir with a fixed list of unit spellings, but only
' when the table holds no rows at all. Each spelling is mapped through CUNIT to one of seventeen
' short codes. UnitCheck picks its connection from GoVer. For any value other than LOCAL it opens,
' and later closes, its own Jet connection in the shared Conn; for LOCAL it leaves the path for
' CheckDbConnecting and reuses TempConn without closing it. The shared Rs recordset is opened
' table-direct on the UNIT index, filled if needed, and closed, and on success it is left at
' Nothing.
Partial Module ProSinMdl01

    ''' <summary>
    ''' Takes no parameters and works through the module-level GoVer, DistDir, PSWD, Mdb, SqlString,
    ''' TempMDB, TempsqlStr, Conn, TempConn and Rs. A second call after a successful run writes
    ''' nothing, because the table is then no longer empty.
    ''' </summary>
    Sub UnitCheck()
        Try
        ' Only the exact value LOCAL takes the shared-connection branch, and every other GoVer
        ' value opens a private connection here. The same test is repeated at cleanup and in the
        ' Catch, so only a connection opened in this branch is ever closed by this method.
        If GoVer <> "LOCAL" Then
            ' No path separator is inserted, so DistDir must already end with one. The trailing
            ' semicolon ends the Data Source pair so the password key appended below parses as its
            ' own setting, giving Data Source=<DistDir>UNITFILE\UNITSTD.MDB;Jet OLEDB:Database
            ' Password=<PSWD>;.
            Mdb = DistDir & "UNITFILE\UNITSTD.MDB" & ";"
            ' A bare table name rather than a query, because the recordset is opened with
            ' adCmdTableDirect below.
            SqlString = "TABLE1"
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            ' Uses the Jet 4.0 OLE DB provider, with PSWD supplying the database password of the
            ' MDB file.
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The ADO Index property only takes effect with a server-side cursor, so this must
            ' stay adUseServer for the index setting on the next line to apply.
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Set before Open, and the name must match an index defined on TABLE1; together with
            ' adCmdTableDirect it opens the table through that index.
            Rs.Index = "UNIT"
            ' A keyset cursor with optimistic locking gives an updatable recordset with a real
            ' RecordCount. A forward-only cursor would report -1, so the emptiness test below
            ' would never be true and the ITMREC arithmetic would be wrong.
            Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Else
            ' Unlike the other branch, this path has no trailing semicolon. It is left in TempMDB,
            ' with the table name in TempsqlStr, for CheckDbConnecting, which is called next
            ' without arguments.
            TempMDB = DistDir & "UNITFILE\UNITSTD.MDB"
            TempsqlStr = "TABLE1"
            ' Must leave TempConn open, since the Open below runs against it. This method never
            ' closes TempConn, so its lifetime is managed outside this method.
            CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs.Index = "UNIT"
            ' Same cursor, lock and table-direct options as the other branch, so the seeding code
            ' after End If behaves identically on either connection.
            Rs.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        End If
        ' Seeding happens only when the table is completely empty. A table with even one row,
        ' including a partly seeded one, is left untouched and gets none of the missing entries.
        If Rs.RecordCount = 0 Then
            ' Each of the 87 rows below follows the same pattern: AddNew, four field assignments,
            ' then Update, so every row is committed before the next one starts. This first group,
            ' rows 1 to 7, maps seven piece spellings to PCE.
            Rs.AddNew()
            ' ITMREC is computed from RecordCount after AddNew. If the count rises by one per
            ' committed Update, the rows are numbered 1, 2, 3 and so on in the order written, so
            ' inserting or moving a block shifts the number of every row after it.
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            ' UNITQ is zero in every seeded row; no entry in this list carries a quantity.
            Rs.Fields("UNITQ").Value = 0
            ' UNIT holds the spelling as written and CUNIT the code it maps to. A code also
            ' appears as its own UNIT value, as PCE does in row 3, for every code except KGM.
            Rs.Fields("UNIT").Value = "PC"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PCS"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PCE"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PIEZA"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PZA"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PZAS"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PIECE"
            Rs.Fields("CUNIT").Value = "PCE"
            Rs.Update()
            ' Rows 8 to 14 map set spellings to SET. JGO. and JGOS., with their trailing dots, are
            ' stored as rows distinct from JGO and JGOS.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "SET"
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "SETS"
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "JGO"
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "JGOS"
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "JGO."
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "JGOS."
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "JUEGO"
            Rs.Fields("CUNIT").Value = "SET"
            Rs.Update()
            ' Rows 15 and 16 hold KIT and its plural, both mapped to KIT.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "KIT"
            Rs.Fields("CUNIT").Value = "KIT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "KITS"
            Rs.Fields("CUNIT").Value = "KIT"
            Rs.Update()
            ' Rows 17 to 24 all map to UNT, covering UNIT, UNID, UND and UNT, each with and
            ' without a trailing S.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNIT"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNITS"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNT"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNTS"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNID"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNIDS"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UND"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "UNDS"
            Rs.Fields("CUNIT").Value = "UNT"
            Rs.Update()
            ' Rows 25 to 29 map five roll spellings to ROL.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "ROLL"
            Rs.Fields("CUNIT").Value = "ROL"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "ROLLS"
            Rs.Fields("CUNIT").Value = "ROL"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "ROL"
            Rs.Fields("CUNIT").Value = "ROL"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "ROLS"
            Rs.Fields("CUNIT").Value = "ROL"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "ROLLO"
            Rs.Fields("CUNIT").Value = "ROL"
            Rs.Update()
            ' Rows 30 to 34 map five meter spellings to MTR.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "METER"
            Rs.Fields("CUNIT").Value = "MTR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "METR"
            Rs.Fields("CUNIT").Value = "MTR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "METRS"
            Rs.Fields("CUNIT").Value = "MTR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "MTR"
            Rs.Fields("CUNIT").Value = "MTR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "MTRS"
            Rs.Fields("CUNIT").Value = "MTR"
            Rs.Update()
            ' Rows 35 and 36 map KG and KGS to KGM. Unlike every other code, KGM itself is never
            ' added as a UNIT value.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "KG"
            Rs.Fields("CUNIT").Value = "KGM"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "KGS"
            Rs.Fields("CUNIT").Value = "KGM"
            Rs.Update()
            ' Rows 37 to 41 map to GRO. GR is listed in this group, under GRO, not next to KG
            ' under KGM.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "GROSS"
            Rs.Fields("CUNIT").Value = "GRO"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "GR"
            Rs.Fields("CUNIT").Value = "GRO"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "GRS"
            Rs.Fields("CUNIT").Value = "GRO"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "GRO"
            Rs.Fields("CUNIT").Value = "GRO"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "GROS"
            Rs.Fields("CUNIT").Value = "GRO"
            Rs.Update()
            ' Rows 42 to 48 map seven dozen spellings to DZN.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DOZEN"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DOZ"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DOZS"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DOZN"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DOZNS"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DZN"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "DZNS"
            Rs.Fields("CUNIT").Value = "DZN"
            Rs.Update()
            ' Rows 49 to 51 map box spellings to BOX, and rows 52 and 53 after them map BAG and
            ' BAGS to BAG.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "BOX"
            Rs.Fields("CUNIT").Value = "BOX"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "BOXS"
            Rs.Fields("CUNIT").Value = "BOX"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "BOXES"
            Rs.Fields("CUNIT").Value = "BOX"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "BAG"
            Rs.Fields("CUNIT").Value = "BAG"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "BAGS"
            Rs.Fields("CUNIT").Value = "BAG"
            Rs.Update()
            ' Rows 54 to 61 map eight pair spellings to NPR, including PR, PAR and NPR, each with
            ' and without a trailing S.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PAIR"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PAIRS"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PR"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PRS"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PAR"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PARS"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "NPR"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "NPRS"
            Rs.Fields("CUNIT").Value = "NPR"
            Rs.Update()
            ' Rows 62 to 67 map to CRD, covering the CARD, CAD and CRD forms with and without a
            ' trailing S.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CARD"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CARDS"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CAD"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CADS"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CRD"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CRDS"
            Rs.Fields("CUNIT").Value = "CRD"
            Rs.Update()
            ' Rows 68 to 77 map ten foot spellings to FOT, the largest group. FT. and FTS. are
            ' kept as rows separate from FT and FTS.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FOOT"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FEET"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FET"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FETS"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FT"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FTS"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FT."
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FTS."
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FOT"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "FOTS"
            Rs.Fields("CUNIT").Value = "FOT"
            Rs.Update()
            ' Rows 78 to 83 map six pound spellings to LBR.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "POUND"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "LBS"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "PNDS"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "LB"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "LBR"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "LBRS"
            Rs.Fields("CUNIT").Value = "LBR"
            Rs.Update()
            ' Rows 84 and 85 map CAN and CANS to CAN.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CAN"
            Rs.Fields("CUNIT").Value = "CAN"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "CANS"
            Rs.Fields("CUNIT").Value = "CAN"
            Rs.Update()
            ' The last two rows, 86 and 87, map NOS and NOS. to NOS. An entry appended after them
            ' would take the next ITMREC in sequence.
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "NOS"
            Rs.Fields("CUNIT").Value = "NOS"
            Rs.Update()
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = Rs.RecordCount + 1
            Rs.Fields("UNITQ").Value = 0
            Rs.Fields("UNIT").Value = "NOS."
            Rs.Fields("CUNIT").Value = "NOS"
            Rs.Update()
        End If
        ' Runs on both the seeded and the unseeded path and in both branches, leaving the shared
        ' Rs at Nothing once the method returns normally.
        Rs.Close()
        Rs = Nothing
        ' Only the private connection opened above is closed here; in the LOCAL branch TempConn
        ' stays open.
        If GoVer <> "LOCAL" Then
            Conn.Close()
            Conn = Nothing
        End If
        Catch
            ' Conn is checked for Nothing, and for an open state, before Close. Closing an already
            ' closed ADO connection raises its own error, which would replace the exception being
            ' handled.
            If GoVer <> "LOCAL" AndAlso Conn IsNot Nothing Then
                If Conn.State <> ADODB.ObjectStateEnum.adStateClosed Then Conn.Close()
                Conn = Nothing
            End If
            ' Rethrows the original exception with its stack intact, so callers still see the
            ' failure after the private connection has been released.
            Throw
        End Try
    End Sub

End Module
