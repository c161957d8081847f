Imports ADODB

Partial Module ExpOdrToHistory
    Sub ItemToOdstatu()

        ' Setup runs only while RsOpOdst is not "Y". After the first call sets the flag, the
        ' connection, recordset and TRecOdst are reused until something else clears it.
        If RsOpOdst <> "Y" Then
            AdoOdstatu()
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            ' MdbOdst ends with a semicolon, so it closes the Data Source part of the Jet
            ' connection string that the next line builds.
            MdbOdst = OperDir & "ODSTATU.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The ADO Seek method works only with a server-side cursor, a chosen Index and a table
            ' opened with adCmdTableDirect. This and the Open call below set all three.
            RsOdst.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            RsOdst.Index = "PINUMBER"
            SqlOdst = "ODSTATU"
            RsOdst.Open(SqlOdst, ConnOdst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOpOdst = "Y"
            RsOdst.Requery()
            ' Switching to the ITMREC index makes MoveLast land on the row that sorts last by
            ' ITMREC. That value seeds the counter for new row numbers.
            RsOdst.Index = "ITMREC"
            On Error GoTo tRec0
            RsOdst.MoveLast()
tRec0:
            ' The code treats error 3021 from MoveLast as an empty table and starts the counter at
            ' 0. The first new row then gets ITMREC 1. If the last ITMREC is 57, the next new row
            ' gets 58.
            If Err.Number = 3021 Then
                TRecOdst = 0
            Else
                TRecOdst = RsOdst.Fields("ITMREC").Value
            End If
            On Error GoTo 0
        End If
        ' On the first call the setup block left the ITMREC index active, so PINUMBER must be set
        ' again before the Seek. The Seek key is PINO paired with the source row's ITMREC.
        RsOdst.Requery()
        RsOdst.Index = "PINUMBER"
        RsOdst.Seek(New Object() {PINO, Rs1.Fields("ITMREC").Value})
        ' EOF after the Seek means no row matched the key, so a new row is added.
        If RsOdst.EOF Then
            RsOdst.AddNew()
            ' Every column gets a default before any data arrives: "" for ADO type 202
            ' (adVarWChar, variable-length text), 0 for all other types.
            For K2 As Integer = 0 To RsOdst.Fields.Count - 1
                If RsOdst.Fields(K2).Type = 202 Then
                    RsOdst.Fields(K2).Value = ""
                Else
                    RsOdst.Fields(K2).Value = 0
                End If
            Next K2
            ' This Update saves the defaulted row. The assignments below then edit that saved row,
            ' and the Update further down commits them.
            RsOdst.Update()
            ' The new row is numbered one past the counter, and the counter is raised once the row
            ' is saved. Rows added on later calls therefore get consecutive numbers without
            ' another MoveLast.
            RsOdst.Fields("ITMREC").Value = TRecOdst + 1
            RsOdst.Fields("PINUMBER").Value = PINO
            RsOdst.Fields("CSTMODR").Value = MCSODR
            RsOdst.Fields("CSTM").Value = MCSTM
            RsOdst.Fields("COUNTRY").Value = MCNTY
            RsOdst.Fields("QRAT").Value = MQRAT
            RsOdst.Fields("QDLR").Value = MQDLR
            ' A date column is written only when its value parses as a date. Otherwise the row
            ' keeps the 0 it got above.
            If IsDate(MODDT) Then RsOdst.Fields("NODRDTE").Value = MODDT
            If IsDate(MDLDT) Then RsOdst.Fields("NDELDTE").Value = MDLDT
            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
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
            ' ORCN keeps the source row's own ITMREC, because the ITMREC column here holds this
            ' table's own sequence number.
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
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
            RsOdst.Fields("CSTDLR").Value = Rs1.Fields("CSTDLR").Value
            RsOdst.Fields("CFTCBM").Value = Rs1.Fields("CFTCBM").Value
            ' PQRAT is filled from the source column CRUSD, not from a column of the same name.
            RsOdst.Fields("PQRAT").Value = Rs1.Fields("CRUSD").Value
            RsOdst.Update()
            TRecOdst = TRecOdst + 1
        Else
            ' For an existing row, only columns that hold Null are replaced, using the same ""/0
            ' rule as for new rows. Each replacement is saved at once.
            For K2 As Integer = 0 To RsOdst.Fields.Count - 1
                If IsDBNull(RsOdst.Fields(K2).Value) Then
                    If RsOdst.Fields(K2).Type = 202 Then
                        RsOdst.Fields(K2).Value = ""
                    Else
                        RsOdst.Fields(K2).Value = 0
                    End If
                    RsOdst.Update()
                End If
            Next K2
            ' ITMREC is not assigned in this branch, so a refreshed row keeps its original
            ' sequence number and TRecOdst stays unchanged.
            RsOdst.Fields("PINUMBER").Value = PINO
            RsOdst.Fields("CSTMODR").Value = MCSODR
            RsOdst.Fields("CSTM").Value = MCSTM
            RsOdst.Fields("COUNTRY").Value = MCNTY
            RsOdst.Fields("QRAT").Value = MQRAT
            RsOdst.Fields("QDLR").Value = MQDLR
            ' If a header date does not parse, the date the row already holds is left in place.
            If IsDate(MODDT) Then RsOdst.Fields("NODRDTE").Value = MODDT
            If IsDate(MDLDT) Then RsOdst.Fields("NDELDTE").Value = MDLDT
            RsOdst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsOdst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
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
            RsOdst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsOdst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsOdst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsOdst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsOdst.Fields("UP").Value = Rs1.Fields("UP").Value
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
            RsOdst.Fields("CSTDLR").Value = Rs1.Fields("CSTDLR").Value
            RsOdst.Fields("CFTCBM").Value = Rs1.Fields("CFTCBM").Value
            RsOdst.Fields("PQRAT").Value = Rs1.Fields("CRUSD").Value
            ' One Update commits all the refreshed values of the matched row.
            RsOdst.Update()
        End If
    End Sub
End Module
