' Opens the ADO recordsets behind one screen of this form, choosing the block by the value of
' Para, and in some cases goes on to prepare or show data. Every connection string built here
' opens a password-protected Jet file as a table with a named index, and the resulting objects are
' kept in form-level fields (Conn1/Rs1, ConnAuto/RsAuto, Conn12/Rs12, Conn9/Rs9) with matching
' RsOp flags for the form's other methods to use. For the customer, FALIST, ALL and FCTY screens,
' GoVer chooses between a private Connection per file and the shared TempConn left by
' CheckDbConnecting after TempMdb and TempsqlStr are set. Some paths change data while opening:
' SETUNIT seeds an empty unit table, FALIST and FCTY delete a blank-key first row, and FCTY saves
' replacements for nulls in its FCTYLIST row. SETUNIT ends by calling UnitShow, and ALL ends
' either in FormReNew or by closing the form and showing EXPALL.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the recordsets for the screen chosen by Para. Each Para value matches exactly one
    ''' block below, so a call opens only one screen's files. RsOp flags are set to "Y" only after
    ''' Open returns, so they stay unchanged if an Open throws.
    ''' </summary>
    Public Sub CallRs1File()
        ' The BIGCLASS case only opens Rs1 and calls no display method, so positioning and showing
        ' rows are left to whatever runs after CallRs1File, such as BigClassAdAm reading the
        ' current row.
        If Para = "BIGCLASS" Then
            ' ClassificationFile is called before Mdb1 and the connection are set up, so it runs
            ' even if the Open below then fails.
            ClassificationFile()
            ' The classification table is opened on its CODE index.
            Mdb1 = OperDir & "BIGCLASS.MDB;"
            ' Because the Open option 512 opens a table directly, SqlString1 holds a bare table
            ' name rather than a query.
            SqlString1 = "TABLE1"
            ' New Connection and Recordset objects are assigned to the form-level Conn1 and Rs1,
            ' which methods such as BigClassAdAm and BigClassItemSave then read and update through
            ' Rs1.
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Mdb1 ends with ";" because the password clause is appended straight after it.
            ' Without that semicolon the Data Source value and the password key would run
            ' together.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' CursorLocation 2 is adUseServer, and the Open arguments 1, 3, 512 are adOpenKeyset,
            ' adLockOptimistic and adCmdTableDirect. Jet supports Index and Seek only with a
            ' server-side cursor on a table opened directly, and the Index name must exist in that
            ' table.
            Rs1.CursorLocation = 2
            ' The Index has to be set before Open; once the table is open, rows are in CODE order
            ' and a Seek on Rs1 compares its key against CODE values.
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            ' RsOp1 is the open flag for Rs1; RsOpAuto, RsOp12 and RsOp9 further down mark RsAuto,
            ' Rs12 and Rs9 in the same way.
            RsOp1 = "Y"
        End If
        ' SETUNIT is the one case here that both opens its file and then calls a display method,
        ' UnitShow, at the end of the block.
        If Para = "SETUNIT" Then
            UnitStdFile()
            ' The unit table is read from DistDir, while the other single-file screens here use
            ' OperDir.
            Mdb1 = DistDir & "UNITFILE\UNITSTD.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = 2
            ' Rows are kept in UNIT spelling order, not ITMREC order, so the seeded rows are not
            ' visited in the order they were added; for example BAG, seeded 52nd, sorts ahead of
            ' PC, seeded first.
            Rs1.Index = "UNIT"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            ' RsOp1 is set before seeding starts, so if an AddNew or Update below throws, the flag
            ' already reports Rs1 as open.
            RsOp1 = "Y"
            ' Seeding runs only on an empty table. If an Update fails partway, the rows already
            ' written make RecordCount nonzero, so later opens never add the rest.
            If Rs1.RecordCount = 0 Then
                ' Each seeded row is one AddNew, four field assignments and one Update; an Update
                ' that throws leaves CallRs1File at once, so the remaining rows and the UnitShow
                ' call after them are skipped.
                Rs1.AddNew()
                ' ITMREC numbering relies on RecordCount rising by one after each Update. The
                ' first row gets 1, the second 2, and the last of the 87 seeded rows 87.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' Each row maps a UNIT spelling to a CUNIT code, and several spellings share one
                ' code: PC, PCS, PCE, PIEZA, PZA, PZAS and PIECE all give PCE. UNITQ is 0 for
                ' every seeded row.
                Rs1.Fields("UNIT").Value = "PC"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                ' For this second row RecordCount is 1 after the first Update, so ITMREC is 1 + 1
                ' = 2.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PCS"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PCE"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PIEZA"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PZA"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PZAS"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PIECE"
                Rs1.Fields("CUNIT").Value = "PCE"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' SET, SETS, JGO, JGOS, JGO., JGOS. and JUEGO, rows 8 to 14, all map to the code
                ' SET.
                Rs1.Fields("UNIT").Value = "SET"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "SETS"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGO"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGOS"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' JGO. and JGO differ only by the trailing period, so they are stored as separate
                ' UNIT keys; the same holds for JGOS., FT., FTS. and NOS.
                Rs1.Fields("UNIT").Value = "JGO."
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JGOS."
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "JUEGO"
                Rs1.Fields("CUNIT").Value = "SET"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' KIT and KITS, rows 15 and 16, map to KIT.
                Rs1.Fields("UNIT").Value = "KIT"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KITS"
                Rs1.Fields("CUNIT").Value = "KIT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' Eight spellings, rows 17 to 24, map to UNT: UNIT, UNITS, UNT, UNTS, UNID, UNIDS,
                ' UND and UNDS.
                Rs1.Fields("UNIT").Value = "UNIT"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNITS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNT"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNTS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNID"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNIDS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UND"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "UNDS"
                Rs1.Fields("CUNIT").Value = "UNT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' ROLL, ROLLS, ROL, ROLS and ROLLO, rows 25 to 29, share the code ROL.
                Rs1.Fields("UNIT").Value = "ROLL"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLLS"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROL"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLS"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "ROLLO"
                Rs1.Fields("CUNIT").Value = "ROL"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' METER, METR, METRS, MTR and MTRS, rows 30 to 34, map to MTR.
                Rs1.Fields("UNIT").Value = "METER"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "METR"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "METRS"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "MTR"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "MTRS"
                Rs1.Fields("CUNIT").Value = "MTR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' KG and KGS, rows 35 and 36, map to KGM, a code that matches neither spelling.
                Rs1.Fields("UNIT").Value = "KG"
                Rs1.Fields("CUNIT").Value = "KGM"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "KGS"
                Rs1.Fields("CUNIT").Value = "KGM"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' GROSS, GR, GRS, GRO and GROS, rows 37 to 41, map to GRO.
                Rs1.Fields("UNIT").Value = "GROSS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GR"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GRS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GRO"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "GROS"
                Rs1.Fields("CUNIT").Value = "GRO"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' Seven spellings, rows 42 to 48, map to DZN: DOZEN, DOZ, DOZS, DOZN, DOZNS, DZN
                ' and DZNS.
                Rs1.Fields("UNIT").Value = "DOZEN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZ"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DOZNS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DZN"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "DZNS"
                Rs1.Fields("CUNIT").Value = "DZN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' BOX, BOXS and BOXES, rows 49 to 51, map to BOX.
                Rs1.Fields("UNIT").Value = "BOX"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BOXS"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BOXES"
                Rs1.Fields("CUNIT").Value = "BOX"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' BAG and BAGS, rows 52 and 53, map to BAG.
                Rs1.Fields("UNIT").Value = "BAG"
                Rs1.Fields("CUNIT").Value = "BAG"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "BAGS"
                Rs1.Fields("CUNIT").Value = "BAG"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' Eight spellings, rows 54 to 61, map to NPR: PAIR, PAIRS, PR, PRS, PAR, PARS, NPR
                ' and NPRS.
                Rs1.Fields("UNIT").Value = "PAIR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PAIRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PAR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PARS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NPR"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NPRS"
                Rs1.Fields("CUNIT").Value = "NPR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' CARD, CARDS, CAD, CADS, CRD and CRDS, rows 62 to 67, map to CRD.
                Rs1.Fields("UNIT").Value = "CARD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CARDS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CAD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CADS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CRD"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CRDS"
                Rs1.Fields("CUNIT").Value = "CRD"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' Ten spellings, rows 68 to 77, map to FOT, from FOOT and FEET to the dotted forms
                ' FT. and FTS.
                Rs1.Fields("UNIT").Value = "FOOT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FEET"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FET"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FETS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FTS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FT."
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FTS."
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FOT"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "FOTS"
                Rs1.Fields("CUNIT").Value = "FOT"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' POUND, LBS, PNDS, LB, LBR and LBRS, rows 78 to 83, map to LBR.
                Rs1.Fields("UNIT").Value = "POUND"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "PNDS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LB"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBR"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "LBRS"
                Rs1.Fields("CUNIT").Value = "LBR"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' CAN and CANS, rows 84 and 85, map to CAN.
                Rs1.Fields("UNIT").Value = "CAN"
                Rs1.Fields("CUNIT").Value = "CAN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "CANS"
                Rs1.Fields("CUNIT").Value = "CAN"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                ' NOS and NOS., rows 86 and 87, are the last two seeded rows and both map to NOS.
                Rs1.Fields("UNIT").Value = "NOS"
                Rs1.Fields("CUNIT").Value = "NOS"
                Rs1.Update()
                Rs1.AddNew()
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("UNITQ").Value = 0
                Rs1.Fields("UNIT").Value = "NOS."
                Rs1.Fields("CUNIT").Value = "NOS"
                ' After this 87th Update the table holds 17 distinct CUNIT codes, each three
                ' letters long, while the UNIT spellings run from two characters, such as PC or
                ' KG, to five.
                Rs1.Update()

                ' Both branches end with the same steps, so UnitShow runs whether or not the table
                ' was just seeded.
                Cursor = Cursors.Default
                ' TxtR1Show and BeginShow are assigned right before UnitShow in both branches, so
                ' any value they held from an earlier screen is replaced first.
                TxtR1Show = "UNIT"
                BeginShow = "Y"
                UnitShow()
            Else
                Cursor = Cursors.Default
                TxtR1Show = "UNIT"
                BeginShow = "Y"
                UnitShow()
            End If
        End If
        ' CSLIST, NTUCSRMK and CSA000ADD open the same customer table in the same way; nothing
        ' after the open depends on which of the three was given.
        If Para = "CSLIST" Or Para = "NTUCSRMK" Or Para = "CSA000ADD" Then
            ' Any GoVer other than LOCAL or AZURE opens a private Conn1 on the file. LOCAL and
            ' AZURE share TempConn through CheckDbConnecting, and only AZURE calls AdoCstmList
            ' first.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' AdoCstmList is called on the private-connection route and on the AZURE route,
                ' but not when GoVer is LOCAL.
                AdoCstmList()
                ' OCstmDir is joined directly to the file name, so it has to end with a path
                ' separator already; a directory ending in a backslash gives that directory
                ' followed by CSTMLIST.MDB;.
                Mdb1 = OCstmDir & "CSTMLIST.MDB;"
                SqlString1 = "CSTMLIST"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = 2
                ' Both routes set the SNME index, so code using Rs1 afterwards sees rows in SNME
                ' order whichever route opened it.
                Rs1.Index = "SNME"
                Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                RsOp1 = "Y"
            Else
                If GoVer = "AZURE" Then
                    AdoCstmList()
                End If
                ' TempMdb and TempsqlStr are assigned before CheckDbConnecting runs. Rs1 then
                ' opens on TempConn rather than on a connection made here.
                TempMdb = OCstmDir & "CSTMLIST.MDB"
                TempsqlStr = "CSTMLIST"
                ' Rs1 is created and opened only after CheckDbConnecting returns, using whatever
                ' TempConn holds at that moment.
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = 2
                Rs1.Index = "SNME"
                Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
                RsOp1 = "Y"
            End If
            ' The busy cursor is cleared after either route; if an Open throws, this line is not
            ' reached.
            Cursor = Cursors.Default
        End If
        ''2017/07/05 modify
        If Para = "FALIST" Or Para = "EMAILIN" Or Para = "FAA000ADD" Or Para = "CHRMK" Or Para = "ENRMK" Then
            ''2021/05/07 add EMAILIN, Only Add Code.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' AdoFaList comes before the FCTYLIST open on every route except LOCAL, in the
                ' same way AdoCstmList does for the customer table.
                AdoFaList()
                Mdb1 = OFctyDir & "FCTYLIST.MDB;"
                SqlString1 = "FCTYLIST"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = 2
                Rs1.Index = "CODE"
                Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                RsOp1 = "Y"
            Else
                If GoVer = "AZURE" Then
                    AdoFaList()
                End If
                TempMdb = OFctyDir & "FCTYLIST.MDB"
                TempsqlStr = "FCTYLIST"
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = 2
                ' The online route opens FCTYLIST on the same CODE index, so the blank-code check
                ' below looks at the same first row whichever route opened Rs1.
                Rs1.Index = "CODE"
                Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
                RsOp1 = "Y"
            End If
            ' An empty table skips the cleanup. Otherwise only the first row in CODE order is
            ' checked, so at most one blank-code row is removed per call.
            If Rs1.EOF Or Rs1.BOF Then

            Else
                Rs1.MoveFirst()
                ' OrElse stops at a null CODE, so Trim is reached only for a non-null value; a
                ' null CODE and one made only of spaces both count as blank.
                If IsDBNull(Rs1.Fields("CODE").Value) OrElse Trim(Rs1.Fields("CODE").Value) = "" Then
                    ' Delete(1) is adAffectCurrent, so only the row under the cursor is removed.
                    Rs1.Delete(1)
                    Rs1.Update()
                End If
            End If
            ' Cursor is reset here whether or not a row was deleted.
            Cursor = Cursors.Default
        End If
        ''2015/11/27 modify fa list seek，因折讓明細會使用此程式作為選項，新增進入程式時需重新整理，以免與fa文件不同！ 
        If Para = "FALISTIN" Then
            ' Unlike FALIST, this path ignores GoVer and always opens its own Conn1 on FCTYLIST.
            AdoFaList()
            ' FALISTIN opens the same FCTYLIST table and CODE index as FALIST, but skips the
            ' blank-code cleanup and does not reset Cursor.
            Mdb1 = OFctyDir & "FCTYLIST.MDB;"
            SqlString1 = "FCTYLIST"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = 2
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            RsOp1 = "Y"
        End If

        ' The ALL screen leaves Conn1 and Rs1 untouched and works only through RsAuto on AUTODATA,
        ' marked open by RsOpAuto.
        If Para = "ALL" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoAllFile()
                MdbAuto = OperDir & "ALLGROUP.MDB;"
                SqlAuto = "AUTODATA"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = 2
                RsAuto.Index = "NBR"
                RsAuto.Open(SqlAuto, ConnAuto, 1, 3, 512)
                RsOpAuto = "Y"
            Else
                If GoVer = "AZURE" Then
                    AdoAllFile()
                End If
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                ' As on the customer screen, RsAuto is opened on TempConn after CheckDbConnecting
                ' returns, with the same NBR index as on the private route.
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = 2
                RsAuto.Index = "NBR"
                RsAuto.Open(TempsqlStr, TempConn, 1, 3, 512)
                RsOpAuto = "Y"
            End If
            ' The cursor is reset before the message box that may follow.
            Cursor = Cursors.Default
            ' NowIndex and IndexField are set before the empty check, so they are assigned even
            ' when the form is about to close.
            NowIndex = "原廠"
            IndexField = "NBR"

            ' With no AUTODATA rows, the connections are closed before this form closes and EXPALL
            ' is shown. FormReNew runs only when data exists.
            If RsAuto.EOF Or RsAuto.BOF Then
                MsgBox("總資料庫沒有資料 !!!!!")
                CloseRsConn()
                ' Me.Close does not end this method, so EXPALL.Show on the next line still runs
                ' after the form is closed.
                Me.Close()
                EXPALL.Show()
            Else
                ' FormReNew is reached with RsAuto open on at least one row and with NowIndex and
                ' IndexField already set.
                FormReNew()
            End If
        End If
        If Para = "FCTY" Then
            ' MFA is taken from OMFA and also names the factory's own database file, OFctyDir &
            ' MFA & ".MDB".
            MFA = OMFA
            ' The window title is a fixed prefix followed by MFA, so it names the factory file
            ' being opened.
            Me.Text = "開啟工廠擋  " & MFA
            ' AdoFctyFile is called once before the GoVer split, so it runs on both routes, while
            ' AdoAllFile runs on the online route only for AZURE.
            AdoFctyFile()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' The file name comes from MFA, so an MFA of F001 gives OFctyDir & "F001.MDB;" as
                ' the Data Source.
                Mdb1 = OFctyDir & MFA & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = 2
                ' The factory file is indexed on NBR, not CODE; IndexField and OIndexField below
                ' record that same field name.
                Rs1.Index = "NBR"
                Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                RsOp1 = "Y"
                ' This is the same blank-key cleanup as on the FALIST screen, keyed on NBR. Only
                ' the first row in NBR order is checked, and an empty table is left alone.
                If Not Rs1.EOF And Not Rs1.BOF Then
                    Rs1.MoveFirst()
                    ' A NBR of only spaces is trimmed to "" here, so it counts as blank and that
                    ' first row is deleted.
                    If Trim(Rs1.Fields("NBR").Value) = "" Then
                        Rs1.Delete(1)
                        Rs1.Update()
                    End If
                End If
                NowIndex = "原廠"
                IndexField = "NBR"
                OIndexField = "NBR"

                ' From here three files are held open at once: the factory file on Conn1, AUTODATA
                ' on ConnAuto and FCTYLIST on Conn12.
                AdoAllFile()
                ' AUTODATA is opened with the same path, table and NBR index as on the ALL screen,
                ' but here alongside Rs1 instead of on its own.
                MdbAuto = OperDir & "ALLGROUP.MDB;"
                SqlAuto = "AUTODATA"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = 2
                RsAuto.Index = "NBR"
                RsAuto.Open(SqlAuto, ConnAuto, 1, 3, 512)
                RsOpAuto = "Y"

                ''2017/09/20 add CSTD'R & son， 08/17 update  
                AdoFaList()
                ' FCTYLIST gets its own Conn12 and Rs12 because Rs1 is already holding the factory
                ' file.
                Mdb12 = OFctyDir & "FCTYLIST.MDB;"
                SqlString12 = "FCTYLIST"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = 2
                ' The CODE index is what the Seek below searches, so MFA is compared with factory
                ' codes in FCTYLIST.
                Rs12.Index = "CODE"
                Rs12.Open(SqlString12, Conn12, 1, 3, 512)
                ' RsOp12 marks Rs12 open before the Seek, so the flag is set whether or not MFA is
                ' found.
                RsOp12 = "Y"
                ' adSeekFirstEQ moves to the first row whose CODE equals MFA. When no row matches,
                ' the recordset is left at EOF, and the test below catches that.
                Rs12.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs12.EOF Then
                    ' The loop runs over every field of the matched row; a row with no null fields
                    ' causes no Update at all.
                    For I As Integer = 0 To Rs12.Fields.Count - 1
                        ' Nulls in the matched row are overwritten and saved before the CSTDLR and
                        ' CFTCBM checks below, because Trim cannot take a DBNull. This permanently
                        ' changes the FCTYLIST row, with one Update per null field.
                        If IsDBNull(Rs12.Fields(I).Value) = True Then
                            ' ADO type 202 is adVarWChar, the Jet text type, and gets an empty
                            ' string. Every other field type, numeric or not, gets 0.
                            If Rs12.Fields(I).Type = 202 Then
                                ''202是文字格式
                                Rs12.Fields(I).Value = ""
                            Else
                                Rs12.Fields(I).Value = 0
                            End If
                            Rs12.Update()
                        End If
                    Next
                    ' A blank dealer value falls back to LocUseDolr and a blank CBM value to "1".
                    ' When MFA has no FCTYLIST row, the else branch applies the same defaults,
                    ' sets FalistHaveMfa to "N" and leaves FaSnme empty.
                    If Trim(Rs12.Fields("CSTDLR").Value) <> "" Then
                        MfaDlr = Rs12.Fields("CSTDLR").Value
                    Else
                        MfaDlr = LocUseDolr
                    End If
                    If Trim(Rs12.Fields("CFTCBM").Value) <> "" Then
                        MfaMea = Rs12.Fields("CFTCBM").Value
                    Else
                        ' The fallback is the text "1", not the number 1.
                        MfaMea = "1"
                    End If
                    ' FalistHaveMfa records whether MFA was found in FCTYLIST: "Y" here and "N" in
                    ' the else branch.
                    FalistHaveMfa = "Y"
                    ' A null SNME of text type was already replaced with "" by the loop above, so
                    ' FaSnme receives a string in that case.
                    FaSnme = Rs12.Fields("SNME").Value
                Else
                    MfaDlr = LocUseDolr
                    MfaMea = "1"
                    FalistHaveMfa = "N"
                    FaSnme = ""
                End If

                ''2019/04/19 renew JALTAZO，匯出預設格式
                If CaseType = "JALTAZO" Then
                    ' Only CaseType JALTAZO opens WORKSHEET.MDB, on Conn9, so Rs9 and WksRec are
                    ' set only in that case.
                    WorkSheetBase()
                    ' WORKSHEET.MDB is opened only on the private-connection route, so the online
                    ' FCTY route never sets Rs9, RsOp9 or WksRec.
                    Mdb9 = OperDir & "WORKSHEET.MDB;"
                    SqlString9 = "TABLE1"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs9.CursorLocation = 2
                    Rs9.Index = "ITMREC"
                    Rs9.Open(SqlString9, Conn9, 1, 3, 512)
                    RsOp9 = "Y"
                    ' Under the ITMREC index, MoveLast lands on the highest ITMREC, so WksRec
                    ' holds the largest number in use. For example, rows numbered 1 to 37 give 37,
                    ' and an empty table gives 0.
                    If Rs9.RecordCount > 0 Then
                        Rs9.MoveLast()
                        WksRec = Rs9.Fields("ITMREC").Value
                    Else
                        WksRec = 0
                    End If
                    ' The switch to the NBRFCTY index comes only after WksRec is read. Reading
                    ' after the switch would return the last row in NBRFCTY order instead.
                    Rs9.Requery()
                    ' From here Rs9 is ordered and searched by NBRFCTY, so any Seek on Rs9 after
                    ' this call compares against NBRFCTY values rather than ITMREC.
                    Rs9.Index = "NBRFCTY"
                End If
            Else
                ''2017/04/26 add online type
                MFA = OMFA
                ' This branch does not read FCTYLIST and skips the blank-NBR cleanup, so MfaDlr,
                ' MfaMea, FalistHaveMfa and FaSnme keep whatever values they already held.
                TempMdb = OFctyDir & MFA & ".MDB"
                ' TABLE1 is the same table name the private route opens in the factory file.
                TempsqlStr = "TABLE1"
                ' This first CheckDbConnecting call runs with TempMdb naming the factory file for
                ' MFA.
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = 2
                Rs1.Index = "NBR"
                ' Rs1 is opened before TempMdb is switched to ALLGROUP.MDB, so it uses the
                ' TempConn current at this point.
                Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
                RsOp1 = "Y"
                NowIndex = "原廠"
                IndexField = "NBR"
                OIndexField = "NBR"
                ' AdoAllFile runs here only for AZURE; a LOCAL GoVer goes straight to the
                ' ALLGROUP.MDB settings.
                If GoVer = "AZURE" Then
                    AdoAllFile()
                End If
                ' CheckDbConnecting runs a second time with ALLGROUP.MDB, and RsAuto opens on the
                ' TempConn it leaves behind.
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = 2
                RsAuto.Index = "NBR"
                ' Rs1 and RsAuto are opened on TempConn as it stood after two separate
                ' CheckDbConnecting calls, one per file.
                RsAuto.Open(TempsqlStr, TempConn, 1, 3, 512)
                RsOpAuto = "Y"
                Cursor = Cursors.Default
            End If
        End If

        ' SASO opens one file on one route only, with Conn1 and Rs1, whatever GoVer holds.
        If Para = "SASO" Then
            ' SasoFile is called before the SASO.MDB path and connection are set up.
            SasoFile()
            Mdb1 = OperDir & "SASO.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = 2
            ' SASO opens on the SASONBR index, and no GoVer branching applies to it.
            Rs1.Index = "SASONBR"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            RsOp1 = "Y"
            ' The cursor is reset only after the Open succeeds, since a throwing Open skips this
            ' line.
            Cursor = Cursors.Default
        End If
    End Sub

End Class
