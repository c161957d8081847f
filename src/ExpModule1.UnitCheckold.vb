' Seeds a unit-alias table in a password-protected Jet database, and only when that table is
' empty. The method opens the connection, opens TABLE1 directly as an updatable keyset recordset,
' and then appends 87 rows if the table has no rows. Each row maps a spelling of a unit (UNIT) to
' a short code (CUNIT), with UNITQ set to zero. If TABLE1 already holds any row, nothing is
' written, so a partly filled table is left as it is. The Finally block discards an unfinished new
' row and closes both the recordset and the connection.
Imports System.Data.OleDb

Partial Module ExpModule1

    Sub UnitCheckold()

        ' The path is appended straight to DistDir, so DistDir must already end with a path
        ' separator. The trailing semicolon matters: it ends the Data Source value so that the
        ' password key concatenated after it in the connection string is read as its own key.
        Mdb = DistDir & "UNITFILE\UNITSTD.MDB;"
        ' Passed to Rs.Open as a table name rather than a query, because the open below uses the
        ' table-direct option.
        SqlString = "TABLE1"

        ' Conn and Rs are not declared in this method, so any other code that holds them sees
        ' these new objects. Each call replaces whatever they referenced before.
        Conn = New ADODB.ConnectionClass

        Rs = New ADODB.RecordsetClass

        ' The connection is opened before the Try block. If opening fails, the Finally cleanup
        ' never runs for this call.
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        Try
        ' A value of 2 selects a server-side cursor. This is set before the open, together with
        ' the index name on the next line.
        Rs.CursorLocation = 2
        Rs.Index = "UNIT"
        ' Option 512 opens TABLE1 directly, with no SQL text. The keyset cursor with optimistic
        ' locking makes the recordset updatable, so AddNew and Update can write rows through it.
        Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)


        ' The whole seed list is written only for an empty table. There is no per-alias existence
        ' check, so the rows are inserted once and later calls add nothing.
        If Rs.RecordCount = 0 Then
            Rs.AddNew()
            ' ITMREC is taken from the cursor's current count plus one at each add, so later rows
            ' get higher numbers as the table grows. For example, if the cursor reports 4 rows,
            ' the new row gets ITMREC 5.
            Rs!ITMREC = Rs.RecordCount + 1
            ' UNITQ is zero in every seeded row. CInt("0") gives the integer 0.
            Rs!UNITQ = CInt("0")
            ' First group: the piece spellings PC, PCS, PCE, PIEZA, PZA, PZAS and PIECE all map to
            ' the code PCE. PCE also maps to itself, so a value that is already a code resolves
            ' the same way.
            Rs!UNIT = "PC"
            Rs!CUNIT = "PCE"
            ' Each Update commits the row started by the matching AddNew before the next AddNew
            ' begins. Skipping one would leave that row pending when the next row is added.
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PCS"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PCE"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PIEZA"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PZA"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PZAS"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PIECE"
            Rs!CUNIT = "PCE"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The SET group has seven aliases, counting from this row. Dotted forms such as JGO.
            ' and JGOS. are separate rows from JGO and JGOS, both mapping to SET.
            Rs!UNIT = "SET"
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "SETS"
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "JGO"
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "JGOS"
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "JGO."
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "JGOS."
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "JUEGO"
            Rs!CUNIT = "SET"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' KIT and KITS map to KIT.
            Rs!UNIT = "KIT"
            Rs!CUNIT = "KIT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")

            Rs!UNIT = "KITS"
            Rs!CUNIT = "KIT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The UNT group has eight spellings: UNIT, UNITS, UNT, UNTS, UNID, UNIDS, UND and
            ' UNDS. All of them store UNT as the code.
            Rs!UNIT = "UNIT"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "UNITS"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "UNT"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "UNTS"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "UNID"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")

            Rs!UNIT = "UNIDS"
            Rs!CUNIT = "UNT"
            Rs.Update()
            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "UND"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")

            Rs!UNIT = "UNDS"
            Rs!CUNIT = "UNT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The ROL group is ROLL, ROLLS, ROL, ROLS and ROLLO.
            Rs!UNIT = "ROLL"
            Rs!CUNIT = "ROL"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "ROLLS"
            Rs!CUNIT = "ROL"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "ROL"
            Rs!CUNIT = "ROL"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "ROLS"
            Rs!CUNIT = "ROL"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "ROLLO"
            Rs!CUNIT = "ROL"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The MTR group takes five spellings, including METR and METRS, and MTR mapping to
            ' itself.
            Rs!UNIT = "METER"
            Rs!CUNIT = "MTR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "METR"
            Rs!CUNIT = "MTR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "METRS"
            Rs!CUNIT = "MTR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "MTR"
            Rs!CUNIT = "MTR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "MTRS"
            Rs!CUNIT = "MTR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' KG and KGS map to KGM. Unlike the other codes, KGM is never added as an alias of
            ' itself, so a value that already reads KGM has no row here.
            Rs!UNIT = "KG"
            Rs!CUNIT = "KGM"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "KGS"
            Rs!CUNIT = "KGM"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The GRO group: GROSS, GR, GRS, GRO and GROS all map to GRO.
            Rs!UNIT = "GROSS"
            Rs!CUNIT = "GRO"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "GR"
            Rs!CUNIT = "GRO"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "GRS"
            Rs!CUNIT = "GRO"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "GRO"
            Rs!CUNIT = "GRO"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "GROS"
            Rs!CUNIT = "GRO"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The DZN group holds seven spellings, from DOZEN to DZNS.
            Rs!UNIT = "DOZEN"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DOZ"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DOZS"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DOZN"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DOZNS"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DZN"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "DZNS"
            Rs!CUNIT = "DZN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' BOX has three spellings: BOX, BOXS and BOXES. The BAG rows that follow have two.
            Rs!UNIT = "BOX"
            Rs!CUNIT = "BOX"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "BOXS"
            Rs!CUNIT = "BOX"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "BOXES"
            Rs!CUNIT = "BOX"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "BAG"
            Rs!CUNIT = "BAG"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "BAGS"
            Rs!CUNIT = "BAG"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The NPR group holds eight pair spellings, including PAR and PARS, and NPR and NPRS
            ' mapping to the code itself.
            Rs!UNIT = "PAIR"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PAIRS"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PR"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PRS"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PAR"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PARS"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "NPR"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "NPRS"
            Rs!CUNIT = "NPR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The CRD group has six spellings, including CAD and CADS.
            Rs!UNIT = "CARD"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CARDS"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CAD"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CADS"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CRD"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CRDS"
            Rs!CUNIT = "CRD"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The FOT group is the largest, with ten rows. It includes both dotted and undotted FT
            ' and FTS as separate rows, plus FOT and FOTS.
            Rs!UNIT = "FOOT"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FEET"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FET"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FETS"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FT"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FTS"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FT."
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FTS."
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FOT"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "FOTS"
            Rs!CUNIT = "FOT"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The LBR group has six spellings: POUND, LBS, PNDS, LB, LBR and LBRS.
            Rs!UNIT = "POUND"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "LBS"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "PNDS"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "LB"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "LBR"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "LBRS"
            Rs!CUNIT = "LBR"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' CAN and CANS map to CAN.
            Rs!UNIT = "CAN"
            Rs!CUNIT = "CAN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "CANS"
            Rs!CUNIT = "CAN"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            ' The last group is NOS and NOS., both mapping to NOS. After this row the table holds
            ' 87 seeded rows when it started empty.
            Rs!UNIT = "NOS"
            Rs!CUNIT = "NOS"
            Rs.Update()

            Rs.AddNew()
            Rs!ITMREC = Rs.RecordCount + 1
            Rs!UNITQ = CInt("0")
            Rs!UNIT = "NOS."
            Rs!CUNIT = "NOS"
            Rs.Update()

        End If

        Finally
        ' The recordset is closed only if it actually opened. If Rs.Open threw, the state is still
        ' closed and only the connection is closed below.
        If Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ' Discards a row begun by AddNew but not yet committed, for example when a field
            ' assignment threw partway through a group. Closing the recordset then does not meet a
            ' pending edit.
            Rs.CancelUpdate()
            Rs.Close()
        End If
        ' Runs after any recordset cleanup, so the connection is released whether the seeding
        ' finished, was skipped or failed after the open.
        Conn.Close()
        End Try


    End Sub


End Module
