' Posts a quantity into the Rs4 recordset for the CAC and PAY print forms, either by adding to an
' existing row or by appending a new one. Rs1's current row decides the path. When Rs1 is empty,
' or its RCN is non-zero but no Rs4 row matches, a new row is built from Rs3's current row; when
' RCN is zero nothing is written. Matching uses Seek on the trimmed ExpTableStru.PINO plus PiRec,
' so Rs4 needs an active index over those two keys. PiRec and TEMPQ must hold the record key and
' quantity before the call, and VOTP1 is left as Y, N or X to report which path ran.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared inputs for RS4FORACNTCAC: PiRec is the second Seek key paired with the PINO, and
    ''' TEMPQ is the quantity either added to PSHQTY or stored as a new row's PSHQTY. Both are
    ''' Double and start at 0.
    ''' </summary>
    Dim PiRec, TEMPQ As Double
    Public Sub RS4FORACNTCAC()
        ' Any other PRTFORM value leaves Rs4 and VOTP1 untouched.
        If ExpTableStru.PRTFORM = "CAC" Or ExpTableStru.PRTFORM = "PAY" Then
            If Rs1.RecordCount > 0 Then
                ' AA takes the item record of Rs1's current row; nothing later in this method
                ' reads it.
                AA = Rs1.Fields("ITMREC").Value
                If Rs1.Fields("RCN").Value <> 0 Then
                    ' Requery re-runs Rs4's query so the Seek searches current data rather than
                    ' the rows fetched earlier.
                    Rs4.Requery()
                    ' adSeekFirstEQ positions on the first row whose two index keys equal the
                    ' trimmed PINO and PiRec; when nothing matches, the recordset is left at EOF,
                    ' which the next test relies on.
                    Rs4.Seek(New Object() {Trim(ExpTableStru.PINO), PiRec}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        ' Accumulates into the found row: a row holding PSHQTY 10 with TEMPQ 4
                        ' becomes 14, which Update then writes back.
                        Rs4.Fields("PSHQTY").Value += TEMPQ
                        Rs4.Update()
                        VOTP1 = "Y"
                    Else
                        VOTP1 = "N"
                    End If
                Else
                    ' X marks an Rs1 row with RCN 0. No seek is done, and since the append below
                    ' runs only on N, nothing is written.
                    VOTP1 = "X"
                End If
            Else
                ' An empty Rs1 skips the seek entirely and always leads to appending a new row.
                VOTP1 = "N"
            End If
            ' Both N cases (no Rs1 rows, or no Rs4 match for the key) append exactly one row.
            If VOTP1 = "N" Then
                With Rs4
                    .AddNew()
                    ' The new item number is one more than the count Rs4 reports at this point,
                    ' for example 6 for a recordset reporting 5 rows.
                    .Fields("ITMREC").Value = Rs4.RecordCount + 1
                    ' The descriptive, pricing and quantity columns are copied from Rs3's current
                    ' row, so Rs3 must already be positioned on the source item before the call.
                    .Fields("CSREC").Value = Rs3.Fields("CSREC").Value
                    .Fields("NBR").Value = Rs3.Fields("NBR").Value
                    .Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                    .Fields("PINBR").Value = Rs3.Fields("PINBR").Value
                    .Fields("FCTYNBR").Value = Rs3.Fields("FCTYNBR").Value
                    .Fields("CODENBR").Value = Rs3.Fields("CODENBR").Value
                    .Fields("CBCNBR").Value = Rs3.Fields("CBCNBR").Value
                    .Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                    .Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                    .Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                    .Fields("YEA").Value = Rs3.Fields("YEA").Value

                    .Fields("DES1").Value = Rs3.Fields("DES1").Value
                    .Fields("DES2").Value = Rs3.Fields("DES2").Value
                    .Fields("DES3").Value = Rs3.Fields("DES3").Value
                    .Fields("DES4").Value = Rs3.Fields("DES4").Value
                    .Fields("DES5").Value = Rs3.Fields("DES5").Value
                    .Fields("DES6").Value = Rs3.Fields("DES6").Value
                    .Fields("DES7").Value = Rs3.Fields("DES7").Value
                    .Fields("DES8").Value = Rs3.Fields("DES8").Value
                    .Fields("DES9").Value = Rs3.Fields("DES9").Value
                    .Fields("DES10").Value = Rs3.Fields("DES10").Value

                    .Fields("DESP1").Value = Rs3.Fields("DESP1").Value
                    .Fields("DESP2").Value = Rs3.Fields("DESP2").Value
                    .Fields("DESP3").Value = Rs3.Fields("DESP3").Value
                    .Fields("DESP4").Value = Rs3.Fields("DESP4").Value
                    .Fields("DESP5").Value = Rs3.Fields("DESP5").Value
                    .Fields("DESP6").Value = Rs3.Fields("DESP6").Value
                    .Fields("DESP7").Value = Rs3.Fields("DESP7").Value
                    .Fields("DESP8").Value = Rs3.Fields("DESP8").Value
                    .Fields("DESP9").Value = Rs3.Fields("DESP9").Value
                    .Fields("DESP10").Value = Rs3.Fields("DESP10").Value

                    .Fields("DESC1").Value = Rs3.Fields("DESC1").Value
                    .Fields("DESC2").Value = Rs3.Fields("DESC2").Value
                    .Fields("DESC3").Value = Rs3.Fields("DESC3").Value
                    .Fields("DESC4").Value = Rs3.Fields("DESC4").Value
                    .Fields("DESC5").Value = Rs3.Fields("DESC5").Value
                    .Fields("DESC6").Value = Rs3.Fields("DESC6").Value
                    .Fields("DESC7").Value = Rs3.Fields("DESC7").Value
                    .Fields("DESC8").Value = Rs3.Fields("DESC8").Value
                    .Fields("DESC9").Value = Rs3.Fields("DESC9").Value
                    .Fields("DESC10").Value = Rs3.Fields("DESC10").Value

                    .Fields("DESE1").Value = Rs3.Fields("DESE1").Value
                    .Fields("DESE2").Value = Rs3.Fields("DESE2").Value
                    .Fields("DESE3").Value = Rs3.Fields("DESE3").Value
                    .Fields("DESE4").Value = Rs3.Fields("DESE4").Value
                    .Fields("DESE5").Value = Rs3.Fields("DESE5").Value
                    .Fields("DESE6").Value = Rs3.Fields("DESE6").Value
                    .Fields("DESE7").Value = Rs3.Fields("DESE7").Value
                    .Fields("DESE8").Value = Rs3.Fields("DESE8").Value
                    .Fields("DESE9").Value = Rs3.Fields("DESE9").Value
                    .Fields("DESE10").Value = Rs3.Fields("DESE10").Value

                    .Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                    .Fields("CUNIT").Value = Rs3.Fields("CUNIT").Value
                    .Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                    .Fields("BRCN").Value = Rs3.Fields("BRCN").Value
                    .Fields("BTL1").Value = Rs3.Fields("BTL1").Value
                    .Fields("BTL2").Value = Rs3.Fields("BTL2").Value
                    .Fields("ORCN").Value = Rs3.Fields("ORCN").Value
                    .Fields("OTL1").Value = Rs3.Fields("OTL1").Value
                    .Fields("OTL2").Value = Rs3.Fields("OTL2").Value
                    .Fields("CCDE").Value = Rs3.Fields("CCDE").Value
                    .Fields("FBND").Value = Rs3.Fields("FBND").Value
                    .Fields("HSCODE").Value = Rs3.Fields("HSCODE").Value
                    .Fields("SRCN").Value = Rs3.Fields("SRCN").Value
                    .Fields("QTY").Value = Rs3.Fields("QTY").Value
                    .Fields("ODRQ").Value = Rs3.Fields("ODRQ").Value
                    .Fields("STK").Value = Rs3.Fields("STK").Value
                    .Fields("PSTKQ").Value = Rs3.Fields("PSTKQ").Value
                    .Fields("QNTY").Value = Rs3.Fields("QNTY").Value
                    .Fields("PACK").Value = Rs3.Fields("PACK").Value
                    .Fields("NW").Value = Rs3.Fields("NW").Value
                    .Fields("GW").Value = Rs3.Fields("GW").Value
                    .Fields("USD").Value = Rs3.Fields("USD").Value
                    .Fields("OUP").Value = Rs3.Fields("OUP").Value
                    .Fields("QUP").Value = Rs3.Fields("QUP").Value
                    .Fields("UP").Value = Rs3.Fields("UP").Value
                    .Fields("UPCBC").Value = Rs3.Fields("UPCBC").Value
                    .Fields("UPINV").Value = Rs3.Fields("UPINV").Value
                    .Fields("UPOTR").Value = Rs3.Fields("UPOTR").Value
                    .Fields("UPUDR").Value = Rs3.Fields("UPUDR").Value
                    .Fields("CST").Value = Rs3.Fields("CST").Value
                    .Fields("PICST").Value = Rs3.Fields("PICST").Value
                    .Fields("STKCST").Value = Rs3.Fields("STKCST").Value
                    .Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                    .Fields("TSHQTY").Value = Rs3.Fields("TSHQTY").Value
                    ' PSHQTY starts at TEMPQ rather than Rs3's value, the same quantity the update
                    ' path would have added.
                    .Fields("PSHQTY").Value = TEMPQ
                    .Fields("TARQTY").Value = Rs3.Fields("TARQTY").Value
                    .Fields("PARQTY").Value = Rs3.Fields("PARQTY").Value
                    .Fields("PKNO").Value = Rs3.Fields("PKNO").Value
                    .Fields("PINO").Value = ExpTableStru.PINO
                    .Fields("STKMK").Value = Rs3.Fields("STKMK").Value
                    .Fields("TRMK").Value = Rs3.Fields("TRMK").Value
                    .Fields("PKMK").Value = Rs3.Fields("PKMK").Value
                    .Fields("INSTK").Value = Rs3.Fields("INSTK").Value
                    .Fields("OTRA").Value = Rs3.Fields("OTRA").Value
                    .Fields("OTRB").Value = Rs3.Fields("OTRB").Value
                    .Fields("OTRC").Value = Rs3.Fields("OTRC").Value
                    ' OTR5 is filled from DEPTCODE instead of from a column of Rs3.
                    .Fields("OTR5").Value = DEPTCODE

                    ' Before Update, every field that is still Null gets filled: adVarWChar fields
                    ' get an empty string and fields of any other type get 0. As a result, a Null
                    ' Rs3 column, or a column not assigned above, is not saved as Null.
                    For I As Integer = 0 To Rs4.Fields.Count - 1
                        If IsDBNull(Rs4.Fields(I).Value) Then
                            If Rs4.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs4.Fields(I).Value = ""
                            Else
                                Rs4.Fields(I).Value = 0
                            End If
                        End If
                    Next
                    ' Update commits the appended row; without it the AddNew row would stay
                    ' pending.
                    .Update()
                End With
            End If
        End If
    End Sub
End Class
