' Copies the record Rs1 is positioned on, plus values held in expTableStru, MfaTableStru and
' ExpOdrToHistory, into the LODSTATU table of a password-protected Jet database. ItemToLOdstatu
' opens that table on its first call and keeps the connection and recordset in module-level state,
' guarded by the RsOpOdst flag, so later calls reuse them. Each call first reads the highest
' ITMREC, then seeks on the PINUMBER index by PINO and Rs1Rec. If that key is absent a new row is
' added; if present the found row is overwritten; either way null columns get defaults before
' Update.
Imports ADODB

Partial Module MfaOdrToHistory

    ''' <summary>
    ''' Rs1 must already be on the source record, and expTableStru and MfaTableStru must already be
    ''' filled, because every value is read from them without checks.
    ''' </summary>
    Public Sub ItemToLOdstatu()
        ' RsOpOdst is set to "Y" only after the table opens successfully, so the open is retried
        ' on later calls until it works.
        If RsOpOdst <> "Y" Then

            ' AdoLoOdstatu runs before ConnOdst and RsOdst are replaced, so it sees whatever those
            ' objects held before.
            AdoLoOdstatu()

            ConnOdst = New Connection
            RsOdst = New Recordset

            ' The trailing semicolon lets MdbOdst be concatenated directly with the password
            ' clause in the connection string below.
            MdbOdst = LoperDir & "LODSTATU.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Seek and the Index property used further down need a server-side cursor on a table
            ' opened with adCmdTableDirect.
            RsOdst.CursorLocation = CursorLocationEnum.adUseServer
            RsOdst.Index = "PINUMBER"

            SqlOdst = "LODSTATU"
            ' A keyset cursor with optimistic locking lets this one recordset do the seek, the
            ' AddNew and the in-place edit.
            RsOdst.Open(SqlOdst, ConnOdst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOpOdst = "Y"

        End If

        ' Requery refreshes the rows on every call, including calls that reuse the already-open
        ' recordset, so rows written since the last call are seen.
        RsOdst.Requery()

        'Get last record in advanced orderstu
        RsOdst.Index = "ITMREC"

        ' The handler covers only MoveLast, so an empty table does not stop the routine.
        On Error GoTo Label1

        RsOdst.MoveLast()

Label1:

        ' When MoveLast raises error 3021, TRecOdst becomes 0. With no error, TRecOdst takes the
        ' ITMREC of the last row in ITMREC order; for example, a largest ITMREC of 57 gives
        ' TRecOdst 57.
        If Err.Number = 3021 Then
            TRecOdst = 0
        Else
            TRecOdst = RsOdst.Fields("ITMREC").Value
        End If
        ' This turns the error handler off again, so errors in the seek or the field writes are
        ' raised to the caller.
        On Error GoTo 0

        '--------------

        RsOdst.Requery()


        ' The seek needs the PINUMBER index. Its first two key columns must match the order of
        ' PINO and Rs1Rec in the key array.
        RsOdst.Index = "PINUMBER"

        '------------------------------------------

        RsOdst.Requery()

        ' adSeekFirstEQ places the cursor on the first row whose key equals both values, or leaves
        ' EOF true if no row does.
        RsOdst.Seek(New Object() {expTableStru.PINO, expTableStru.Rs1Rec}, SeekEnum.adSeekFirstEQ)

        ' A miss means this PINO and Rs1Rec pair is not in the table yet, so a new row is added.
        If RsOdst.EOF Then

            RsOdst.AddNew()

            ' Each new row gets the next number after the highest one found. For example, 57 gives
            ' 58, and an empty table gives 1.
            RsOdst.Fields("ITMREC").Value = TRecOdst + 1

            ' The first block of fields comes from the module-level structures; the rest come from
            ' the current Rs1 record.
            RsOdst.Fields("PINUMBER").Value = expTableStru.PINO
            RsOdst.Fields("CSTMODR").Value = MfaTableStru.CSODR
            RsOdst.Fields("CSTM").Value = expTableStru.MCSTM
            RsOdst.Fields("CSTMSNME").Value = ExpOdrToHistory.MSNAME
            RsOdst.Fields("COUNTRY").Value = expTableStru.MCNTY
            RsOdst.Fields("QRAT").Value = expTableStru.MQRAT
            RsOdst.Fields("QDLR").Value = expTableStru.MQDLR
            RsOdst.Fields("NODRDTE").Value = expTableStru.MODDT
            RsOdst.Fields("NDELDTE").Value = expTableStru.MDLDT

            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsOdst.Fields("OURNB2").Value = Rs1.Fields("OURNB2").Value
            RsOdst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsOdst.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
            RsOdst.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
            RsOdst.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
            RsOdst.Fields("YEA").Value = Rs1.Fields("YEA").Value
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
            ' ORCN keeps the source record's ITMREC, while this table's own ITMREC is numbered
            ' separately above.
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsOdst.Fields("PSTA").Value = Rs1.Fields("PSTA").Value
            RsOdst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsOdst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsOdst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsOdst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsOdst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsOdst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsOdst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsOdst.Fields("GW").Value = Rs1.Fields("GW").Value

            RsOdst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsOdst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsOdst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsOdst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsOdst.Fields("PROTYPE").Value = Rs1.Fields("PROTYPE").Value

            ' This pass covers every column, including those not assigned above, so no column is
            ' stored as null. Any Rs1 value that was null is also replaced here.
            For i As Integer = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(i).Value) Then
                    ' Null columns of type 202 get an empty string; null columns of every other
                    ' type get 0.
                    If RsOdst.Fields(i).Type = 202 Then
                        RsOdst.Fields(i).Value = ""
                    Else
                        RsOdst.Fields(i).Value = 0
                    End If
                End If
            Next i
            ' Update commits the new row. The number read into TRecOdst is not held or locked, so
            ' it reflects only the rows seen at the Requery.
            RsOdst.Update()
        Else
            ' An existing row is edited in place. Its ITMREC is left as it was, so its position in
            ' ITMREC order does not change.
            RsOdst.Fields("PINUMBER").Value = expTableStru.PINO
            RsOdst.Fields("CSTMODR").Value = MfaTableStru.CSODR
            RsOdst.Fields("CSTM").Value = expTableStru.MCSTM
            RsOdst.Fields("CSTMSNME").Value = ExpOdrToHistory.MSNAME
            RsOdst.Fields("COUNTRY").Value = expTableStru.MCNTY
            RsOdst.Fields("QRAT").Value = expTableStru.MQRAT
            RsOdst.Fields("QDLR").Value = expTableStru.MQDLR
            RsOdst.Fields("NODRDTE").Value = expTableStru.MODDT
            RsOdst.Fields("NDELDTE").Value = expTableStru.MDLDT

            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsOdst.Fields("OURNB2").Value = Rs1.Fields("OURNB2").Value
            RsOdst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsOdst.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
            RsOdst.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
            RsOdst.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
            RsOdst.Fields("YEA").Value = Rs1.Fields("YEA").Value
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
            ' As in the new-row branch, ORCN receives Rs1's ITMREC.
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsOdst.Fields("PSTA").Value = Rs1.Fields("PSTA").Value
            RsOdst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsOdst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsOdst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsOdst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsOdst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsOdst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsOdst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsOdst.Fields("GW").Value = Rs1.Fields("GW").Value

            RsOdst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsOdst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsOdst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsOdst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsOdst.Fields("PROTYPE").Value = Rs1.Fields("PROTYPE").Value

            ' This null-default pass matches the one in the new-row branch. It runs over the
            ' edited row so nulls copied from Rs1 are replaced.
            For i As Integer = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(i).Value) Then
                    If RsOdst.Fields(i).Type = 202 Then
                        RsOdst.Fields(i).Value = ""
                    Else
                        RsOdst.Fields(i).Value = 0
                    End If
                End If
            Next i
            ' Update writes the overwritten values back to the matched row.
            RsOdst.Update()
        End If

    End Sub

End Module
