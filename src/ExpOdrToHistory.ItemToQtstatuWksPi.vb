' Copies the item line at Rs11's current position, plus order header values held in ExpTableStru,
' into the QTSTATU table of QTSTATU.MDB. It adds a record when none matches and otherwise updates
' the matching one. The ADO connection and the recordset live in ProSinMdl01 and stay open across
' calls, guarded by the RsOpQtst flag, so repeated calls for successive Rs11 lines reuse one table
' handle. Each call first reads the highest QTSTATU ITMREC through the ITMREC index. It then
' switches to the PINUMBER index and seeks the P/I number plus the line's ITMREC. The caller must
' fill ExpTableStru and position Rs11 on the wanted line before calling.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Partial Module ExpOdrToHistory
    ''' <summary>
    ''' Writes the item line at the current position of Rs11, together with the order header values
    ''' from ExpTableStru, into QTSTATU, keyed by ExpTableStru.PINO and the line's ITMREC. It adds a
    ''' record when none matches and otherwise updates the matching record.
    ''' </summary>
    Sub ItemToQtstatuWksPi()
        '--- .FADD_ITM_ISP had added the itemfile lines !! ---
        '--- QTSTATU have add already to QTSTATU.MDB !! ---
        If ProSinMdl01.RsOpQtst <> "Y" Then
            ' Runs only on the first call, or whenever RsOpQtst is not "Y". AdoQtstatu is called
            ' before the connection and recordset objects are created and opened here.
            ExpTableStru.AdoQtstatu()
            ProSinMdl01.ConnQtst = New ADODB.Connection
            ProSinMdl01.RsQtst = New ADODB.Recordset
            ProSinMdl01.MdbQtst = ProSinMdl01.OperDir & "QTSTATU.MDB;"
            ' OperDir is joined directly to the file name, so it must already end with a path
            ' separator. MdbQtst ends in ";", which separates Data Source from the Jet password
            ' property in the finished connection string.
            ProSinMdl01.ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MdbQtst & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ' Jet's Index and Seek work only on a server-side cursor over a table opened with
            ' adCmdTableDirect, so this setting and the open options below are required for the
            ' Seek further down.
            ProSinMdl01.RsQtst.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.RsQtst.Index = "PINUMBER"
            ProSinMdl01.SqlQtst = "QTSTATU"
            ProSinMdl01.RsQtst.Open(ProSinMdl01.SqlQtst, ProSinMdl01.ConnQtst, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' Setting the flag here keeps later calls from opening a second connection over the
            ' recordset that is still open.
            ProSinMdl01.RsOpQtst = "Y"
        End If
        ' Requery brings in records added or changed since the previous call, including those this
        ' routine wrote, before the index switch.
        ProSinMdl01.RsQtst.Requery()
        ' Ordering by ITMREC lets MoveLast land on the record with the highest QTSTATU ITMREC.
        ProSinMdl01.RsQtst.Index = "ITMREC"
        ' When the table is empty, MoveLast raises the ADO no-current-record error 3021, and
        ' control jumps to err_trap. When it succeeds, execution simply falls through to the same
        ' label with Err.Number at 0.
        On Error GoTo err_trap
        ProSinMdl01.RsQtst.MoveLast()
err_trap:
        ' Empty table: numbering of new records starts from 0.
        If Err.Number = 3021 Then
            ProSinMdl01.TRecQtst = 0
        Else
            ' The last record under the ITMREC index carries the current maximum. This is the base
            ' for the next new record's number.
            ProSinMdl01.TRecQtst = ProSinMdl01.RsQtst.Fields("ITMREC").Value
        End If
        ' This turns off the local handler so later errors, such as a failed Update, are raised to
        ' the caller rather than landing on err_trap.
        On Error GoTo 0
        ' Requery again so that switching back to the PINUMBER index leaves the recordset ready
        ' for Seek.
        ProSinMdl01.RsQtst.Requery()
        ProSinMdl01.RsQtst.Index = "PINUMBER"
        ' Two-part key: P/I number plus the item line's ITMREC (stored in ORCN). EOF afterwards
        ' means no match, and the Else branch overwrites only the matching record.
        ProSinMdl01.RsQtst.Seek(New Object(1) {ExpTableStru.PINO, ProSinMdl01.Rs11.Fields("ITMREC").Value})
        ' EOF after Seek means no record has this P/I number and line ITMREC pair, so a new one is
        ' added.
        If ProSinMdl01.RsQtst.EOF = True Then
            ProSinMdl01.RsQtst.AddNew()
            ' QTSTATU's ITMREC is its own sequence and is separate from the line's ITMREC. For
            ' example, if the highest existing value is 57, this record gets 58, and in an empty
            ' table it gets 1.
            ProSinMdl01.RsQtst.Fields("ITMREC").Value = ProSinMdl01.TRecQtst + 1
            ProSinMdl01.RsQtst.Fields("PINUMBER").Value = ExpTableStru.PINO
            ProSinMdl01.RsQtst.Fields("CSTMODR").Value = ExpTableStru.MCSODR
            ProSinMdl01.RsQtst.Fields("CSTM").Value = ExpTableStru.MCSTM
            ProSinMdl01.RsQtst.Fields("COUNTRY").Value = ExpTableStru.MCNTY
            ProSinMdl01.RsQtst.Fields("QRAT").Value = ExpTableStru.MQRAT
            ProSinMdl01.RsQtst.Fields("QDLR").Value = ExpTableStru.MQDLR
            ' Order and delivery dates are written only when they parse as dates. Otherwise the
            ' fields stay Null here and are handled by the Null-filling loop below.
            If IsDate(ExpTableStru.MODDT) = True Then
                ProSinMdl01.RsQtst.Fields("NODRDTE").Value = ExpTableStru.MODDT
            End If
            If IsDate(ExpTableStru.MDLDT) = True Then
                ProSinMdl01.RsQtst.Fields("NDELDTE").Value = ExpTableStru.MDLDT
            End If
            '.FADD_ITM_ISP had added the itemfile lines !!
            ProSinMdl01.RsQtst.Fields("NBR").Value = ProSinMdl01.Rs11.Fields("NBR").Value
            ProSinMdl01.RsQtst.Fields("OURNBR").Value = ProSinMdl01.Rs11.Fields("OURNBR").Value
            ProSinMdl01.RsQtst.Fields("PINBR").Value = ProSinMdl01.Rs11.Fields("PINBR").Value
            ProSinMdl01.RsQtst.Fields("BRAND").Value = ProSinMdl01.Rs11.Fields("BRAND").Value
            ProSinMdl01.RsQtst.Fields("MODELA").Value = ProSinMdl01.Rs11.Fields("MODELA").Value
            ProSinMdl01.RsQtst.Fields("MODELB").Value = ProSinMdl01.Rs11.Fields("MODELB").Value
            ProSinMdl01.RsQtst.Fields("YEA").Value = ProSinMdl01.Rs11.Fields("YEA").Value
            ProSinMdl01.RsQtst.Fields("DES1").Value = ProSinMdl01.Rs11.Fields("DES1").Value
            ProSinMdl01.RsQtst.Fields("DES2").Value = ProSinMdl01.Rs11.Fields("DES2").Value
            ProSinMdl01.RsQtst.Fields("DES3").Value = ProSinMdl01.Rs11.Fields("DES3").Value
            ProSinMdl01.RsQtst.Fields("DES4").Value = ProSinMdl01.Rs11.Fields("DES4").Value
            ProSinMdl01.RsQtst.Fields("DES5").Value = ProSinMdl01.Rs11.Fields("DES5").Value
            ProSinMdl01.RsQtst.Fields("DES6").Value = ProSinMdl01.Rs11.Fields("DES6").Value
            ProSinMdl01.RsQtst.Fields("DES7").Value = ProSinMdl01.Rs11.Fields("DES7").Value
            ProSinMdl01.RsQtst.Fields("DES8").Value = ProSinMdl01.Rs11.Fields("DES8").Value
            ProSinMdl01.RsQtst.Fields("DES9").Value = ProSinMdl01.Rs11.Fields("DES9").Value
            ProSinMdl01.RsQtst.Fields("DES10").Value = ProSinMdl01.Rs11.Fields("DES10").Value
            ProSinMdl01.RsQtst.Fields("DESP1").Value = ProSinMdl01.Rs11.Fields("DESP1").Value
            ProSinMdl01.RsQtst.Fields("DESP2").Value = ProSinMdl01.Rs11.Fields("DESP2").Value
            ProSinMdl01.RsQtst.Fields("DESP3").Value = ProSinMdl01.Rs11.Fields("DESP3").Value
            ProSinMdl01.RsQtst.Fields("DESP4").Value = ProSinMdl01.Rs11.Fields("DESP4").Value
            ProSinMdl01.RsQtst.Fields("DESP5").Value = ProSinMdl01.Rs11.Fields("DESP5").Value
            ProSinMdl01.RsQtst.Fields("DESP6").Value = ProSinMdl01.Rs11.Fields("DESP6").Value
            ProSinMdl01.RsQtst.Fields("DESP7").Value = ProSinMdl01.Rs11.Fields("DESP7").Value
            ProSinMdl01.RsQtst.Fields("DESP8").Value = ProSinMdl01.Rs11.Fields("DESP8").Value
            ProSinMdl01.RsQtst.Fields("DESP9").Value = ProSinMdl01.Rs11.Fields("DESP9").Value
            ProSinMdl01.RsQtst.Fields("DESP10").Value = ProSinMdl01.Rs11.Fields("DESP10").Value

            ' ORCN keeps the source line's ITMREC. This is the second half of the key used by the
            ' Seek above.
            ProSinMdl01.RsQtst.Fields("ORCN").Value = ProSinMdl01.Rs11.Fields("ITMREC").Value
            ProSinMdl01.RsQtst.Fields("QTY").Value = ProSinMdl01.Rs11.Fields("QTY").Value
            ProSinMdl01.RsQtst.Fields("UNIT").Value = ProSinMdl01.Rs11.Fields("UNIT").Value
            ProSinMdl01.RsQtst.Fields("QUP").Value = ProSinMdl01.Rs11.Fields("QUP").Value
            ProSinMdl01.RsQtst.Fields("UP").Value = ProSinMdl01.Rs11.Fields("UP").Value
            ProSinMdl01.RsQtst.Fields("CST").Value = ProSinMdl01.Rs11.Fields("CST").Value
            ProSinMdl01.RsQtst.Fields("FCTY").Value = ProSinMdl01.Rs11.Fields("FCTY").Value
            ProSinMdl01.RsQtst.Fields("FCTYNBR").Value = ProSinMdl01.Rs11.Fields("FCTYNBR").Value
            ProSinMdl01.RsQtst.Fields("MEA").Value = ProSinMdl01.Rs11.Fields("MEA").Value
            ProSinMdl01.RsQtst.Fields("QNTY").Value = ProSinMdl01.Rs11.Fields("QNTY").Value
            ProSinMdl01.RsQtst.Fields("PACK").Value = ProSinMdl01.Rs11.Fields("PACK").Value
            ProSinMdl01.RsQtst.Fields("NW").Value = ProSinMdl01.Rs11.Fields("NW").Value
            ProSinMdl01.RsQtst.Fields("GW").Value = ProSinMdl01.Rs11.Fields("GW").Value

            ' The four shipment and arrival quantities are copied only when PIQT is neither "QT"
            ' nor "DOSQTIN". For those two values, the fields stay Null and the loop below fills
            ' them.
            If ExpTableStru.PIQT <> "QT" And ExpTableStru.PIQT <> "DOSQTIN" Then
                ProSinMdl01.RsQtst.Fields("TSHQTY").Value = ProSinMdl01.Rs11.Fields("TSHQTY").Value
                ProSinMdl01.RsQtst.Fields("PSHQTY").Value = ProSinMdl01.Rs11.Fields("PSHQTY").Value
                ProSinMdl01.RsQtst.Fields("TARQTY").Value = ProSinMdl01.Rs11.Fields("TARQTY").Value
                ProSinMdl01.RsQtst.Fields("PARQTY").Value = ProSinMdl01.Rs11.Fields("PARQTY").Value
            End If
            ' Every field that is still Null is given a default, so no column is left Null. Type
            ' 202 is ADO's adVarWChar, so text columns get "" and all other types get 0.
            For I As Integer = 0 To ProSinMdl01.RsQtst.Fields.Count - 1
                If IsDBNull(ProSinMdl01.RsQtst.Fields(I).Value) = True Then
                    If ProSinMdl01.RsQtst.Fields(I).Type = 202 Then
                        ProSinMdl01.RsQtst.Fields(I).Value = ""
                    Else
                        ProSinMdl01.RsQtst.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' This commits the added record. It is only after this point that the next call's
            ' Requery and MoveLast see its ITMREC.
            ProSinMdl01.RsQtst.Update()
        Else
            ' Update branch: Seek has already made the matching record current. These assignments
            ' overwrite it in place and leave its QTSTATU ITMREC unchanged. PINUMBER is written
            ' back with the value it was found under.
            ProSinMdl01.RsQtst.Fields("PINUMBER").Value = ExpTableStru.PINO
            ProSinMdl01.RsQtst.Fields("CSTMODR").Value = ExpTableStru.MCSODR
            ProSinMdl01.RsQtst.Fields("CSTM").Value = ExpTableStru.MCSTM
            ProSinMdl01.RsQtst.Fields("COUNTRY").Value = ExpTableStru.MCNTY
            ProSinMdl01.RsQtst.Fields("QRAT").Value = ExpTableStru.MQRAT
            ProSinMdl01.RsQtst.Fields("QDLR").Value = ExpTableStru.MQDLR
            ' A date that fails IsDate leaves the stored date as it was, rather than clearing it.
            If IsDate(ExpTableStru.MODDT) = True Then
                ProSinMdl01.RsQtst.Fields("NODRDTE").Value = ExpTableStru.MODDT
            End If
            If IsDate(ExpTableStru.MDLDT) = True Then
                ProSinMdl01.RsQtst.Fields("NDELDTE").Value = ExpTableStru.MDLDT
            End If
            '.FADD_ITM_ISP had added the itemfile lines !!
            ProSinMdl01.RsQtst.Fields("NBR").Value = ProSinMdl01.Rs11.Fields("NBR").Value
            ProSinMdl01.RsQtst.Fields("OURNBR").Value = ProSinMdl01.Rs11.Fields("OURNBR").Value
            ProSinMdl01.RsQtst.Fields("PINBR").Value = ProSinMdl01.Rs11.Fields("PINBR").Value
            ProSinMdl01.RsQtst.Fields("BRAND").Value = ProSinMdl01.Rs11.Fields("BRAND").Value
            ProSinMdl01.RsQtst.Fields("MODELA").Value = ProSinMdl01.Rs11.Fields("MODELA").Value
            ProSinMdl01.RsQtst.Fields("MODELB").Value = ProSinMdl01.Rs11.Fields("MODELB").Value
            ProSinMdl01.RsQtst.Fields("YEA").Value = ProSinMdl01.Rs11.Fields("YEA").Value
            ProSinMdl01.RsQtst.Fields("DES1").Value = ProSinMdl01.Rs11.Fields("DES1").Value
            ProSinMdl01.RsQtst.Fields("DES2").Value = ProSinMdl01.Rs11.Fields("DES2").Value
            ProSinMdl01.RsQtst.Fields("DES3").Value = ProSinMdl01.Rs11.Fields("DES3").Value
            ProSinMdl01.RsQtst.Fields("DES4").Value = ProSinMdl01.Rs11.Fields("DES4").Value
            ProSinMdl01.RsQtst.Fields("DES5").Value = ProSinMdl01.Rs11.Fields("DES5").Value
            ProSinMdl01.RsQtst.Fields("DES6").Value = ProSinMdl01.Rs11.Fields("DES6").Value
            ProSinMdl01.RsQtst.Fields("DES7").Value = ProSinMdl01.Rs11.Fields("DES7").Value
            ProSinMdl01.RsQtst.Fields("DES8").Value = ProSinMdl01.Rs11.Fields("DES8").Value
            ProSinMdl01.RsQtst.Fields("DES9").Value = ProSinMdl01.Rs11.Fields("DES9").Value
            ProSinMdl01.RsQtst.Fields("DES10").Value = ProSinMdl01.Rs11.Fields("DES10").Value
            ProSinMdl01.RsQtst.Fields("DESP1").Value = ProSinMdl01.Rs11.Fields("DESP1").Value
            ProSinMdl01.RsQtst.Fields("DESP2").Value = ProSinMdl01.Rs11.Fields("DESP2").Value
            ProSinMdl01.RsQtst.Fields("DESP3").Value = ProSinMdl01.Rs11.Fields("DESP3").Value
            ProSinMdl01.RsQtst.Fields("DESP4").Value = ProSinMdl01.Rs11.Fields("DESP4").Value
            ProSinMdl01.RsQtst.Fields("DESP5").Value = ProSinMdl01.Rs11.Fields("DESP5").Value
            ProSinMdl01.RsQtst.Fields("DESP6").Value = ProSinMdl01.Rs11.Fields("DESP6").Value
            ProSinMdl01.RsQtst.Fields("DESP7").Value = ProSinMdl01.Rs11.Fields("DESP7").Value
            ProSinMdl01.RsQtst.Fields("DESP8").Value = ProSinMdl01.Rs11.Fields("DESP8").Value
            ProSinMdl01.RsQtst.Fields("DESP9").Value = ProSinMdl01.Rs11.Fields("DESP9").Value
            ProSinMdl01.RsQtst.Fields("DESP10").Value = ProSinMdl01.Rs11.Fields("DESP10").Value

            ' ORCN is rewritten with the same line ITMREC the record was found by, so the key pair
            ' is unchanged after the update.
            ProSinMdl01.RsQtst.Fields("ORCN").Value = ProSinMdl01.Rs11.Fields("ITMREC").Value
            ProSinMdl01.RsQtst.Fields("QTY").Value = ProSinMdl01.Rs11.Fields("QTY").Value
            ProSinMdl01.RsQtst.Fields("UNIT").Value = ProSinMdl01.Rs11.Fields("UNIT").Value
            ProSinMdl01.RsQtst.Fields("QUP").Value = ProSinMdl01.Rs11.Fields("QUP").Value
            ProSinMdl01.RsQtst.Fields("UP").Value = ProSinMdl01.Rs11.Fields("UP").Value
            ProSinMdl01.RsQtst.Fields("CST").Value = ProSinMdl01.Rs11.Fields("CST").Value
            ProSinMdl01.RsQtst.Fields("FCTY").Value = ProSinMdl01.Rs11.Fields("FCTY").Value
            ProSinMdl01.RsQtst.Fields("FCTYNBR").Value = ProSinMdl01.Rs11.Fields("FCTYNBR").Value
            ProSinMdl01.RsQtst.Fields("MEA").Value = ProSinMdl01.Rs11.Fields("MEA").Value
            ProSinMdl01.RsQtst.Fields("QNTY").Value = ProSinMdl01.Rs11.Fields("QNTY").Value
            ProSinMdl01.RsQtst.Fields("PACK").Value = ProSinMdl01.Rs11.Fields("PACK").Value
            ProSinMdl01.RsQtst.Fields("NW").Value = ProSinMdl01.Rs11.Fields("NW").Value
            ProSinMdl01.RsQtst.Fields("GW").Value = ProSinMdl01.Rs11.Fields("GW").Value
            ' This branch excludes "QT" and "DOSQTIN" as the add branch does, so both paths copy
            ' the four quantities alike.
            If ExpTableStru.PIQT <> "QT" And ExpTableStru.PIQT <> "DOSQTIN" Then
                ProSinMdl01.RsQtst.Fields("TSHQTY").Value = ProSinMdl01.Rs11.Fields("TSHQTY").Value
                ProSinMdl01.RsQtst.Fields("PSHQTY").Value = ProSinMdl01.Rs11.Fields("PSHQTY").Value
                ProSinMdl01.RsQtst.Fields("TARQTY").Value = ProSinMdl01.Rs11.Fields("TARQTY").Value
                ProSinMdl01.RsQtst.Fields("PARQTY").Value = ProSinMdl01.Rs11.Fields("PARQTY").Value
            End If
            ' Only fields that are Null in the existing record are filled. Values already stored
            ' in fields skipped above, such as the four quantities for "QT" lines, are kept.
            For I As Integer = 0 To ProSinMdl01.RsQtst.Fields.Count - 1
                If IsDBNull(ProSinMdl01.RsQtst.Fields(I).Value) = True Then
                    If ProSinMdl01.RsQtst.Fields(I).Type = 202 Then
                        ProSinMdl01.RsQtst.Fields(I).Value = ""
                    Else
                        ProSinMdl01.RsQtst.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' This commits the changes to the record made current by Seek. The routine then
            ' returns with the recordset still open for the next call.
            ProSinMdl01.RsQtst.Update()
        End If


    End Sub

End Module
