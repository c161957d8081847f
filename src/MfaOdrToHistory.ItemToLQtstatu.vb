' Copies the current row of Rs1, together with module-level order header values such as PINO,
' CSODR and MCSTM, into the LQTSTATU table of a password-protected Jet database. If no row exists
' yet for that PI number and source record, it inserts one. Otherwise it overwrites the existing
' row. The connection and RsQtst are opened once and reused on later calls, with RsOpQtst marking
' that they are open. Each call first reads the highest ITMREC under the ITMREC index. It then
' switches to the PINUMBER index to Seek the target row. Null fields are replaced with blanks or
' zeros before Update.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Partial Module MfaOdrToHistory

    ''' <summary>
    ''' Rs1 must already sit on the source item row, and PINO, Rs1Rec and the header variables must
    ''' be set, because every value written comes from them.
    ''' </summary>
    Public Sub ItemToLQtstatu()
        ' RsOpQtst is set to "Y" only after a successful open, so AdoLoQtstatu and the connection
        ' setup run on the first call only. Later calls skip straight to the requery.
        If RsOpQtst <> "Y" Then
            AdoLoQtstatu()
            ConnQtst = New Connection
            RsQtst = New Recordset
            ' The trailing semicolon on MdbQtst ends the Data Source part, so the password keyword
            ' can be appended directly in the connection string.
            MdbQtst = LoperDir & "LQTSTATU.MDB;"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & _
                          PSWD & ";")
            ' 2 is adUseServer. Index and Seek work only with a server-side cursor on a table
            ' opened directly.
            RsQtst.CursorLocation = 2
            RsQtst.Index = "PINUMBER"
            SqlQtst = "LQTSTATU"
            ' 1, 3 and 512 are adOpenKeyset, adLockOptimistic and adCmdTableDirect. Opening the
            ' table by name with adCmdTableDirect is what allows the Index property and Seek.
            RsQtst.Open(SqlQtst, ConnQtst, 1, 3, 512)
            RsOpQtst = "Y"
        End If
        ' The requery refreshes the reused recordset so that rows added since the last call,
        ' including this routine's own inserts, are counted.
        RsQtst.Requery()
        ' Under the ITMREC index, MoveLast lands on the highest ITMREC, which becomes the base for
        ' numbering a new row.
        RsQtst.Index = "ITMREC"
        ' On an empty table, MoveLast raises error 3021 (no current record). Control jumps to L0,
        ' which also follows directly when there is no error.
        On Error GoTo L0
        RsQtst.MoveLast()
L0:
        ' With no rows, TRecQtst becomes 0 and the first inserted row gets ITMREC 1. If the
        ' highest existing ITMREC is 57, the next new row gets 58.
        If Err.Number = 3021 Then
            TRecQtst = 0
        Else
            TRecQtst = RsQtst.Fields("ITMREC").Value
        End If
        ' This restores normal error raising, so failures in the seek or update below are not
        ' silently routed to L0.
        On Error GoTo 0
        RsQtst.Requery()

        ' The PINUMBER index is searched with two values, PINO and Rs1Rec. Its key is therefore
        ' the pair that identifies one source item within one PI.
        RsQtst.Index = "PINUMBER"
        RsQtst.Requery()
        RsQtst.Seek(New Object() {PINO, Rs1Rec})
        ' Seek leaves the recordset at EOF when no index entry matches. That selects the insert
        ' branch. A match leaves the cursor on that row for editing.
        If RsQtst.EOF Then
            RsQtst.AddNew()
            ' A new row takes the next number after the highest found above.
            RsQtst.Fields("ITMREC").Value = TRecQtst + 1
            RsQtst.Fields("PINUMBER").Value = PINO
            RsQtst.Fields("CSTMODR").Value = CSODR
            RsQtst.Fields("CSTM").Value = MCSTM
            RsQtst.Fields("CSTMSNME").Value = MSNAME
            RsQtst.Fields("COUNTRY").Value = MCNTY
            RsQtst.Fields("QRAT").Value = MQRAT
            RsQtst.Fields("QDLR").Value = MQDLR
            RsQtst.Fields("NODRDTE").Value = MODDT
            RsQtst.Fields("NDELDTE").Value = MDLDT
            RsQtst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsQtst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsQtst.Fields("OURNB2").Value = Rs1.Fields("OURNB2").Value
            RsQtst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsQtst.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
            RsQtst.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
            RsQtst.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
            RsQtst.Fields("YEA").Value = Rs1.Fields("YEA").Value
            RsQtst.Fields("DES1").Value = Rs1.Fields("DES1").Value
            RsQtst.Fields("DES2").Value = Rs1.Fields("DES2").Value
            RsQtst.Fields("DES3").Value = Rs1.Fields("DES3").Value
            RsQtst.Fields("DES4").Value = Rs1.Fields("DES4").Value
            RsQtst.Fields("DES5").Value = Rs1.Fields("DES5").Value
            RsQtst.Fields("DES6").Value = Rs1.Fields("DES6").Value
            RsQtst.Fields("DES7").Value = Rs1.Fields("DES7").Value
            RsQtst.Fields("DES8").Value = Rs1.Fields("DES8").Value
            RsQtst.Fields("DES9").Value = Rs1.Fields("DES9").Value
            RsQtst.Fields("DES10").Value = Rs1.Fields("DES10").Value
            RsQtst.Fields("DESP1").Value = Rs1.Fields("DESP1").Value
            RsQtst.Fields("DESP2").Value = Rs1.Fields("DESP2").Value
            RsQtst.Fields("DESP3").Value = Rs1.Fields("DESP3").Value
            RsQtst.Fields("DESP4").Value = Rs1.Fields("DESP4").Value
            RsQtst.Fields("DESP5").Value = Rs1.Fields("DESP5").Value
            RsQtst.Fields("DESP6").Value = Rs1.Fields("DESP6").Value
            RsQtst.Fields("DESP7").Value = Rs1.Fields("DESP7").Value
            RsQtst.Fields("DESP8").Value = Rs1.Fields("DESP8").Value
            RsQtst.Fields("DESP9").Value = Rs1.Fields("DESP9").Value
            RsQtst.Fields("DESP10").Value = Rs1.Fields("DESP10").Value
            ' ORCN keeps the ITMREC of the source Rs1 row, linking the copy back to its original.
            RsQtst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsQtst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsQtst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsQtst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsQtst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsQtst.Fields("PSTA").Value = Rs1.Fields("PSTA").Value
            RsQtst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsQtst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsQtst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsQtst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsQtst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsQtst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsQtst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsQtst.Fields("GW").Value = Rs1.Fields("GW").Value
            RsQtst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsQtst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsQtst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsQtst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsQtst.Fields("PROTYPE").Value = Rs1.Fields("PROTYPE").Value
            ' Every field is checked here, including fields not assigned above and nulls copied
            ' over from Rs1. Type 202 (adVarWChar) text fields get "" and every other type gets 0.
            ' For example, a null DES7 in Rs1 is stored as "".
            For X As Integer = 0 To RsQtst.Fields.Count - 1
                If IsDBNull(RsQtst.Fields(X).Value) Then
                    If RsQtst.Fields(X).Type = 202 Then
                        RsQtst.Fields(X).Value = ""
                    Else
                        RsQtst.Fields(X).Value = 0
                    End If
                End If
            Next X
            ' Update commits the new row, after every field has been given a value.
            RsQtst.Update()
        Else
            ' This branch edits the row Seek positioned on. ITMREC is not touched, so the record
            ' keeps its original number. PINUMBER is rewritten with the same PINO it was found by.
            RsQtst.Fields("PINUMBER").Value = PINO
            RsQtst.Fields("CSTMODR").Value = CSODR
            RsQtst.Fields("CSTM").Value = MCSTM
            RsQtst.Fields("CSTMSNME").Value = MSNAME
            RsQtst.Fields("COUNTRY").Value = MCNTY
            RsQtst.Fields("QRAT").Value = MQRAT
            RsQtst.Fields("QDLR").Value = MQDLR
            RsQtst.Fields("NODRDTE").Value = MODDT
            RsQtst.Fields("NDELDTE").Value = MDLDT
            RsQtst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsQtst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
            RsQtst.Fields("OURNB2").Value = Rs1.Fields("OURNB2").Value
            RsQtst.Fields("PINBR").Value = Rs1.Fields("PINBR").Value
            RsQtst.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
            RsQtst.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
            RsQtst.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
            RsQtst.Fields("YEA").Value = Rs1.Fields("YEA").Value
            RsQtst.Fields("DES1").Value = Rs1.Fields("DES1").Value
            RsQtst.Fields("DES2").Value = Rs1.Fields("DES2").Value
            RsQtst.Fields("DES3").Value = Rs1.Fields("DES3").Value
            RsQtst.Fields("DES4").Value = Rs1.Fields("DES4").Value
            RsQtst.Fields("DES5").Value = Rs1.Fields("DES5").Value
            RsQtst.Fields("DES6").Value = Rs1.Fields("DES6").Value
            RsQtst.Fields("DES7").Value = Rs1.Fields("DES7").Value
            RsQtst.Fields("DES8").Value = Rs1.Fields("DES8").Value
            RsQtst.Fields("DES9").Value = Rs1.Fields("DES9").Value
            RsQtst.Fields("DES10").Value = Rs1.Fields("DES10").Value
            RsQtst.Fields("DESP1").Value = Rs1.Fields("DESP1").Value
            RsQtst.Fields("DESP2").Value = Rs1.Fields("DESP2").Value
            RsQtst.Fields("DESP3").Value = Rs1.Fields("DESP3").Value
            RsQtst.Fields("DESP4").Value = Rs1.Fields("DESP4").Value
            RsQtst.Fields("DESP5").Value = Rs1.Fields("DESP5").Value
            RsQtst.Fields("DESP6").Value = Rs1.Fields("DESP6").Value
            RsQtst.Fields("DESP7").Value = Rs1.Fields("DESP7").Value
            RsQtst.Fields("DESP8").Value = Rs1.Fields("DESP8").Value
            RsQtst.Fields("DESP9").Value = Rs1.Fields("DESP9").Value
            RsQtst.Fields("DESP10").Value = Rs1.Fields("DESP10").Value
            RsQtst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsQtst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsQtst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsQtst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsQtst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsQtst.Fields("PSTA").Value = Rs1.Fields("PSTA").Value
            RsQtst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsQtst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsQtst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsQtst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsQtst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsQtst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsQtst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsQtst.Fields("GW").Value = Rs1.Fields("GW").Value
            RsQtst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
            RsQtst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
            RsQtst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
            RsQtst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            RsQtst.Fields("PROTYPE").Value = Rs1.Fields("PROTYPE").Value
            ' The same null-to-blank pass as the insert branch, so edited rows follow the same
            ' no-null rule.
            For X As Integer = 0 To RsQtst.Fields.Count - 1
                If IsDBNull(RsQtst.Fields(X).Value) Then
                    If RsQtst.Fields(X).Type = 202 Then
                        RsQtst.Fields(X).Value = ""
                    Else
                        RsQtst.Fields(X).Value = 0
                    End If
                End If
            Next X
            ' Update writes the changed fields back to the row that Seek matched.
            RsQtst.Update()
        End If
    End Sub

End Module
