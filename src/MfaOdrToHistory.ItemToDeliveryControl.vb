' Writes one order line into the delivery-control table TABLE1 of ITEMETD.MDB, inserting a new row
' or overwriting the row that already matches the order. The connection and recordset are opened
' on the first call and kept in module state, flagged by RsOpOdst, so later calls reuse them. Each
' call reads the highest ITMREC to number new rows, seeks by order number and line on the PINUMBER
' index, and copies values from the current Rs1 record and module variables. Callers must position
' Rs1 and set PINO, Rs1Rec, CSODR, MCSTM, MSNAME, MCNTY, MAODR, the status values and Mprd1 to
' Mprd5 beforehand.
Imports ADODB

Partial Module MfaOdrToHistory
    Public Sub ItemToDeliveryControl()
        ' Opens the database only once; RsOpOdst stays "Y" afterwards, so the connection and
        ' recordset remain open across every later call.
        If RsOpOdst <> "Y" Then
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            ' The trailing semicolon lets the password clause be appended directly to the data
            ' source in the connection string.
            MdbOdst = LoperDir & "ITEMETD.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            RsOdst.Index = "PINUMBER"
            SqlOdst = "TABLE1"
            ' Option 512 is ADO's adCmdTableDirect, which opens the whole table so that Index and
            ' Seek can be used; a server-side keyset cursor is needed for both.
            RsOdst.Open(SqlOdst, ConnOdst, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOpOdst = "Y"
        End If
        Dim I As Integer
        ' Requery picks up rows added since the last call before the index switch, so MoveLast
        ' really reaches the current highest ITMREC.
        RsOdst.Requery()
        RsOdst.Index = "ITMREC"
        ' An empty table makes MoveLast raise error 3021, which jumps straight to L0; on success
        ' control simply falls through to L0 with Err.Number at 0.
        On Error GoTo L0
        RsOdst.MoveLast()
L0:
        ' Error 3021 means there is no current record, so numbering starts from zero and the first
        ' inserted row gets ITMREC 1.
        If Err.Number = 3021 Then
            TRecOdst = 0
        Else
            ' Because the ITMREC index is active, the last record holds the largest ITMREC, for
            ' example 41.
            TRecOdst = RsOdst.Fields("ITMREC").Value
        End If
        ' Error trapping is switched off again so that failures in the seek and the writes below
        ' are not silently routed to L0.
        On Error GoTo 0
        RsOdst.Requery()
        ' The index must be back on PINUMBER before Seek, because Seek matches against the active
        ' index's key columns.
        RsOdst.Index = "PINUMBER"
        RsOdst.Requery()
        ' The key array pairs the order number PINO with the line reference Rs1Rec; adSeekFirstEQ
        ' lands on the first exact match or leaves the recordset at EOF.
        RsOdst.Seek(New Object() {PINO, Rs1Rec}, ADODB.SeekEnum.adSeekFirstEQ)
        ' EOF after the seek means no row exists for this order and line yet, so a new one is
        ' inserted; otherwise the found row is overwritten in place.
        If RsOdst.EOF = True Then
            RsOdst.AddNew()
            ' New rows take the next number after the highest seen, for example 41 + 1 = 42, or 1
            ' when the table was empty.
            RsOdst.Fields("ITMREC").Value = TRecOdst + 1
            RsOdst.Fields("PINUMBER").Value = PINO
            RsOdst.Fields("CSTMODR").Value = CSODR
            RsOdst.Fields("CSTM").Value = MCSTM
            RsOdst.Fields("CSTMSNME").Value = MSNAME
            RsOdst.Fields("COUNTRY").Value = MCNTY
            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsOdst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsOdst.Fields("DES1").Value = Rs1.Fields("DES1").Value
            RsOdst.Fields("DES2").Value = Rs1.Fields("DES2").Value
            RsOdst.Fields("DES3").Value = Rs1.Fields("DES3").Value
            RsOdst.Fields("DES4").Value = Rs1.Fields("DES4").Value
            RsOdst.Fields("DES5").Value = Rs1.Fields("DES5").Value
            RsOdst.Fields("DES6").Value = Rs1.Fields("DES6").Value
            RsOdst.Fields("DES7").Value = Rs1.Fields("DES7").Value
            RsOdst.Fields("DES8").Value = Rs1.Fields("DES8").Value
            RsOdst.Fields("DES9").Value = Rs1.Fields("DES9").Value
            RsOdst.Fields("DES10").Value = Rs1.Fields("DES10").Value
            RsOdst.Fields("DESP1").Value = Rs1.Fields("DESP1").Value
            RsOdst.Fields("DESP2").Value = Rs1.Fields("DESP2").Value
            RsOdst.Fields("DESP3").Value = Rs1.Fields("DESP3").Value
            RsOdst.Fields("DESP4").Value = Rs1.Fields("DESP4").Value
            RsOdst.Fields("DESP5").Value = Rs1.Fields("DESP5").Value
            RsOdst.Fields("DESP6").Value = Rs1.Fields("DESP6").Value
            RsOdst.Fields("DESP7").Value = Rs1.Fields("DESP7").Value
            RsOdst.Fields("DESP8").Value = Rs1.Fields("DESP8").Value
            RsOdst.Fields("DESP9").Value = Rs1.Fields("DESP9").Value
            RsOdst.Fields("DESP10").Value = Rs1.Fields("DESP10").Value
            ' ORCN keeps the source record's own ITMREC, linking this row back to the Rs1 line it
            ' was copied from.
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsOdst.Fields("AORB").Value = Rs1.Fields("AORB").Value
            ' These values come from module variables rather than Rs1, so they must be set by the
            ' caller before this method runs.
            RsOdst.Fields("MRPNBR").Value = MAODR
            RsOdst.Fields("RMRP").Value = MrpStats
            RsOdst.Fields("INSTK").Value = InStkStats
            RsOdst.Fields("RPRD01").Value = Mprd1
            RsOdst.Fields("RPRD02").Value = Mprd2
            RsOdst.Fields("RPRD03").Value = Mprd3
            RsOdst.Fields("RPRD04").Value = Mprd4
            RsOdst.Fields("RPRD05").Value = Mprd5
            RsOdst.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
            RsOdst.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
            RsOdst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsOdst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsOdst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsOdst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsOdst.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
            RsOdst.Fields("PK01").Value = Rs1.Fields("PK01").Value
            RsOdst.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
            RsOdst.Fields("PK02").Value = Rs1.Fields("PK02").Value
            RsOdst.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
            RsOdst.Fields("PK03").Value = Rs1.Fields("PK03").Value
            RsOdst.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
            RsOdst.Fields("PK04").Value = Rs1.Fields("PK04").Value
            RsOdst.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
            RsOdst.Fields("PK05").Value = Rs1.Fields("PK05").Value
            ' Any column still null after the copy is filled in, so that Update never stores
            ' nulls.
            For I = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(I).Value) = True Then
                    ' Type 202 is adVarWChar, a text column, which gets an empty string; every
                    ' other type gets 0.
                    If RsOdst.Fields(I).Type = 202 Then
                        RsOdst.Fields(I).Value = ""
                    Else
                        RsOdst.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' Update commits the AddNew; the recordset stays open for the next call.
            RsOdst.Update()
        Else
            ' ITMREC is deliberately not written here, so an existing row keeps its original
            ' number while all other copied fields are refreshed.
            RsOdst.Fields("PINUMBER").Value = PINO
            RsOdst.Fields("CSTMODR").Value = CSODR
            RsOdst.Fields("CSTM").Value = MCSTM
            RsOdst.Fields("CSTMSNME").Value = MSNAME
            RsOdst.Fields("COUNTRY").Value = MCNTY
            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsOdst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsOdst.Fields("DES1").Value = Rs1.Fields("DES1").Value
            RsOdst.Fields("DES2").Value = Rs1.Fields("DES2").Value
            RsOdst.Fields("DES3").Value = Rs1.Fields("DES3").Value
            RsOdst.Fields("DES4").Value = Rs1.Fields("DES4").Value
            RsOdst.Fields("DES5").Value = Rs1.Fields("DES5").Value
            RsOdst.Fields("DES6").Value = Rs1.Fields("DES6").Value
            RsOdst.Fields("DES7").Value = Rs1.Fields("DES7").Value
            RsOdst.Fields("DES8").Value = Rs1.Fields("DES8").Value
            RsOdst.Fields("DES9").Value = Rs1.Fields("DES9").Value
            RsOdst.Fields("DES10").Value = Rs1.Fields("DES10").Value
            RsOdst.Fields("DESP1").Value = Rs1.Fields("DESP1").Value
            RsOdst.Fields("DESP2").Value = Rs1.Fields("DESP2").Value
            RsOdst.Fields("DESP3").Value = Rs1.Fields("DESP3").Value
            RsOdst.Fields("DESP4").Value = Rs1.Fields("DESP4").Value
            RsOdst.Fields("DESP5").Value = Rs1.Fields("DESP5").Value
            RsOdst.Fields("DESP6").Value = Rs1.Fields("DESP6").Value
            RsOdst.Fields("DESP7").Value = Rs1.Fields("DESP7").Value
            RsOdst.Fields("DESP8").Value = Rs1.Fields("DESP8").Value
            RsOdst.Fields("DESP9").Value = Rs1.Fields("DESP9").Value
            RsOdst.Fields("DESP10").Value = Rs1.Fields("DESP10").Value
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsOdst.Fields("AORB").Value = Rs1.Fields("AORB").Value
            RsOdst.Fields("MRPNBR").Value = MAODR
            RsOdst.Fields("RMRP").Value = MrpStats
            RsOdst.Fields("INSTK").Value = InStkStats
            RsOdst.Fields("RPRD01").Value = Mprd1
            RsOdst.Fields("RPRD02").Value = Mprd2
            RsOdst.Fields("RPRD03").Value = Mprd3
            RsOdst.Fields("RPRD04").Value = Mprd4
            RsOdst.Fields("RPRD05").Value = Mprd5
            RsOdst.Fields("SCHDEL").Value = Rs1.Fields("SCHDEL").Value
            RsOdst.Fields("AIROCEAN").Value = Rs1.Fields("AIROCEAN").Value
            RsOdst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsOdst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsOdst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsOdst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsOdst.Fields("BQ01").Value = Rs1.Fields("BQ01").Value
            RsOdst.Fields("PK01").Value = Rs1.Fields("PK01").Value
            RsOdst.Fields("BQ02").Value = Rs1.Fields("BQ02").Value
            RsOdst.Fields("PK02").Value = Rs1.Fields("PK02").Value
            RsOdst.Fields("BQ03").Value = Rs1.Fields("BQ03").Value
            RsOdst.Fields("PK03").Value = Rs1.Fields("PK03").Value
            RsOdst.Fields("BQ04").Value = Rs1.Fields("BQ04").Value
            RsOdst.Fields("PK04").Value = Rs1.Fields("PK04").Value
            RsOdst.Fields("BQ05").Value = Rs1.Fields("BQ05").Value
            RsOdst.Fields("PK05").Value = Rs1.Fields("PK05").Value
            ' The same null fill as in the insert branch, since values copied from Rs1 may
            ' themselves be null.
            For I = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(I).Value) = True Then
                    If RsOdst.Fields(I).Type = 202 Then
                        RsOdst.Fields(I).Value = ""
                    Else
                        RsOdst.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' Update saves the edited fields of the record found by Seek.
            RsOdst.Update()
        End If
    End Sub
End Module
