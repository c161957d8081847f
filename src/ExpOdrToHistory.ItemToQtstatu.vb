' Copies the current item row of Rs1 into the QTSTATU table of an Access database, inserting a new
' row or overwriting the row already keyed by the PI number and item. On the first call it opens
' the connection and recordset into module-level variables and sets RsOpQtst to "Y", so later
' calls reuse them. That first call also reads the last ITMREC in index order into TRecQtst. Each
' call then seeks by ExpTableStru.PINO and Rs1's ITMREC. Header values come from ExpTableStru and
' item values from Rs1, so the caller must fill ExpTableStru and position Rs1 before calling.
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports ADOX
Partial Module ExpOdrToHistory

    ''' <summary>
    ''' A miss on the seek appends a row numbered TRecQtst + 1, while a hit refreshes the found row
    ''' in place and keeps its ITMREC.
    ''' </summary>
    Sub ItemToQtstatu()
        ' The opening block runs only while RsOpQtst is not "Y", so the table is opened once and
        ' shared by later calls.
        If RsOpQtst <> "Y" Then
            ExpTableStru.AdoQtstatu()
            ConnQtst = New ADODB.Connection()
            RsQtst = New ADODB.Recordset()
            ' The trailing semicolon here closes the Data Source part of the connection string
            ' built on the next line, and OperDir must already end with a path separator.
            MdbQtst = OperDir + "QTSTATU.MDB;"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + MdbQtst + "Jet OLEDB:Database Password=" + PSWD + ";")
            ' Index and Seek need a server-side cursor and a table opened directly, which is what
            ' option 512 (adCmdTableDirect) requests.
            RsQtst.CursorLocation = CursorLocationEnum.adUseServer
            RsQtst.Index = "PINUMBER"
            SqlQtst = "QTSTATU"
            RsQtst.Open(SqlQtst, ConnQtst, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic,
                        512)
            ' The flag is set only after Open succeeds, so a failure before this point makes the
            ' next call try to open again.
            RsOpQtst = "Y"
            RsQtst.Requery()
            ' Switching to the ITMREC index makes MoveLast land on the last ITMREC in that index
            ' order.
            RsQtst.Index = "ITMREC"
            On Error Resume Next
            RsQtst.MoveLast()
LastItm:
            Dim MoveErr As Integer = Err.Number
            Dim MoveExc As Exception = Err.GetException()
            On Error GoTo 0
            ' ADO error 3021 means there is no current record, which happens on an empty table, so
            ' numbering starts at 0 and the first inserted row gets ITMREC 1. Any other error is
            ' rethrown after default error handling is restored.
            If MoveErr = 3021 Then
                TRecQtst = 0
            ElseIf MoveErr <> 0 Then
                Throw MoveExc
            Else
                TRecQtst = RsQtst.Fields("ITMREC").Value
            End If
        End If
        ' Switches back to the PINUMBER index because the Seek below matches two key columns, PINO
        ' and Rs1's ITMREC. When nothing matches, the recordset is left at EOF.
        RsQtst.Requery()
        RsQtst.Index = "PINUMBER"
        RsQtst.Seek(New Object(1) {ExpTableStru.PINO, Rs1.Fields("ITMREC").Value})
        If RsQtst.EOF Then
            RsQtst.AddNew()
            ' Type 202 is adVarWChar, so text fields get "" and all other fields get 0. The Update
            ' that follows saves this placeholder row, and the assignments after it edit that
            ' saved row.
            For I As Integer = 0 To RsQtst.Fields.Count - 1
                If RsQtst.Fields(I).Type = 202 Then
                    RsQtst.Fields(I).Value = ""
                Else
                    RsQtst.Fields(I).Value = 0
                End If
            Next
            RsQtst.Update()
            ' Worked example: with TRecQtst at 7 the new row gets ITMREC 8, and the increment
            ' after the final Update makes the next insert in this session use 9 without rereading
            ' the table.
            RsQtst.Fields("ITMREC").Value = TRecQtst + 1
            RsQtst.Fields("PINUMBER").Value = ExpTableStru.PINO
            RsQtst.Fields("CSTMODR").Value = ExpTableStru.MCSODR
            RsQtst.Fields("CSTM").Value = ExpTableStru.MCSTM
            RsQtst.Fields("COUNTRY").Value = ExpTableStru.MCNTY
            RsQtst.Fields("QRAT").Value = ExpTableStru.MQRAT
            RsQtst.Fields("QDLR").Value = ExpTableStru.MQDLR
            ' A date is written only when IsDate accepts it; otherwise the field keeps the 0 set
            ' by the fill loop.
            If IsDate(ExpTableStru.MODDT) Then RsQtst.Fields("NODRDTE").Value = ExpTableStru.MODDT
            If IsDate(ExpTableStru.MDLDT) Then RsQtst.Fields("NDELDTE").Value = ExpTableStru.MDLDT
            RsQtst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsQtst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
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
            ' The source item's ITMREC is kept in ORCN, while this table's own ITMREC comes from
            ' TRecQtst.
            RsQtst.Fields("ORCN").Value = Rs1.Fields("ITMREC").Value
            RsQtst.Fields("QTY").Value = Rs1.Fields("QTY").Value
            RsQtst.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
            RsQtst.Fields("QUP").Value = Rs1.Fields("QUP").Value
            RsQtst.Fields("UP").Value = Rs1.Fields("UP").Value
            RsQtst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsQtst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsQtst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsQtst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsQtst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsQtst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsQtst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsQtst.Fields("GW").Value = Rs1.Fields("GW").Value
            ' On insert, these four quantity fields are copied only when PIQT is neither "QT" nor
            ' "DOSQTIN"; otherwise they keep the fill value 0.
            If ExpTableStru.PIQT <> "QT" And ExpTableStru.PIQT <> "DOSQTIN" Then
                RsQtst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
                RsQtst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
                RsQtst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
                RsQtst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            End If
            RsQtst.Fields("CSTDLR").Value = Rs1.Fields("CSTDLR").Value
            RsQtst.Fields("CFTCBM").Value = Rs1.Fields("CFTCBM").Value
            ' PQRAT takes its value from Rs1's CRUSD column.
            RsQtst.Fields("PQRAT").Value = Rs1.Fields("CRUSD").Value
            RsQtst.Update()
            TRecQtst = TRecQtst + 1
        Else
            ' On an existing row, only null fields are replaced, with "" for type 202 and 0
            ' otherwise, and each replacement is saved at once.
            For I As Integer = 0 To RsQtst.Fields.Count - 1
                If IsDBNull(RsQtst.Fields(I).Value) Then
                    If RsQtst.Fields(I).Type = 202 Then RsQtst.Fields(I).Value = "" Else RsQtst.Fields(I).Value = 0
                    RsQtst.Update()
                End If
            Next
            ' ITMREC is not touched here and TRecQtst is not incremented, so an update never
            ' changes the numbering.
            RsQtst.Fields("PINUMBER").Value = ExpTableStru.PINO
            RsQtst.Fields("CSTMODR").Value = ExpTableStru.MCSODR
            RsQtst.Fields("CSTM").Value = ExpTableStru.MCSTM
            RsQtst.Fields("COUNTRY").Value = ExpTableStru.MCNTY
            RsQtst.Fields("QRAT").Value = ExpTableStru.MQRAT
            RsQtst.Fields("QDLR").Value = ExpTableStru.MQDLR
            If IsDate(ExpTableStru.MODDT) Then RsQtst.Fields("NODRDTE").Value = ExpTableStru.MODDT
            If IsDate(ExpTableStru.MDLDT) Then RsQtst.Fields("NDELDTE").Value = ExpTableStru.MDLDT
            RsQtst.Fields("NBR").Value = Rs1.Fields("NBR").Value
            RsQtst.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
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
            RsQtst.Fields("CST").Value = Rs1.Fields("CST").Value
            RsQtst.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
            RsQtst.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
            RsQtst.Fields("MEA").Value = Rs1.Fields("MEA").Value
            RsQtst.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
            RsQtst.Fields("PACK").Value = Rs1.Fields("PACK").Value
            RsQtst.Fields("NW").Value = Rs1.Fields("NW").Value
            RsQtst.Fields("GW").Value = Rs1.Fields("GW").Value
            ' On update only "QT" skips these four fields, so a "DOSQTIN" row does get them copied
            ' here.
            If ExpTableStru.PIQT <> "QT" Then
                RsQtst.Fields("TSHQTY").Value = Rs1.Fields("TSHQTY").Value
                RsQtst.Fields("PSHQTY").Value = Rs1.Fields("PSHQTY").Value
                RsQtst.Fields("TARQTY").Value = Rs1.Fields("TARQTY").Value
                RsQtst.Fields("PARQTY").Value = Rs1.Fields("PARQTY").Value
            End If
            RsQtst.Fields("CSTDLR").Value = Rs1.Fields("CSTDLR").Value
            RsQtst.Fields("CFTCBM").Value = Rs1.Fields("CFTCBM").Value
            RsQtst.Fields("PQRAT").Value = Rs1.Fields("CRUSD").Value
            ' This single Update saves every field copied above for the existing row.
            RsQtst.Update()
        End If
    End Sub

End Module
