' Saves the edits made on this form to a product row in ProSinMdl01.Rs1, then copies the same
' details onto every row that shared that row's old OURNBR value. Values flow from the form's text
' boxes into the Rs1 row found by its old NBR, and exchange rates are copied in from
' ProSinMdl01.Rs100 by currency code. The saved row is then read back into the shared ExpTableStru
' structure before ExpOdrToHistory.PiToMdb is called. When ProSinMdl01.CaseType is "HKS", the same
' data is also inserted into or updated in ProSinMdl01.Rs9, and new rows are numbered from the
' form's WksRec counter. ExpTableStru.ONBR and ExpTableStru.OON must hold the row's current keys
' before the call, because every lookup starts from them.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works entirely through shared state: it reads the form controls, moves the cursors of Rs1,
    ''' Rs100 and Rs9, and leaves ExpTableStru holding the saved row's values. If no Rs1 row has NBR
    ''' equal to ExpTableStru.ONBR, nothing is written, no history call is made and the method
    ''' returns without any message. Non-numeric quantities fall back to 0, while non-numeric prices
    ''' and invalid dates leave the stored value unchanged.
    ''' </summary>
    Public Sub FctyAmdSaveItem()
        ' The new NBR and OURNBR are trimmed and kept in ExpTableStru because the later seeks and
        ' the propagation loop compare against them, while ONBR and OON still carry the row's
        ' previous keys. The other text boxes are stored untrimmed.
        ExpTableStru.MNBR = Trim(Text10.Text)
        ExpTableStru.MON = Trim(Text11.Text)
        ' Requery refreshes Rs1 before the lookup. The NBR index must be chosen before Seek,
        ' because Seek searches on the recordset's current index. adSeekFirstEQ lands on the first
        ' exact match, or leaves the cursor at EOF when there is none.
        ProSinMdl01.Rs1.Requery()
        ProSinMdl01.Rs1.Index = "NBR"
        ProSinMdl01.Rs1.Seek(ExpTableStru.ONBR, ADODB.SeekEnum.adSeekFirstEQ)
        ' Everything that follows, including the propagation loop, the history step and the Rs9
        ' step, sits inside this test.
        If ProSinMdl01.Rs1.EOF <> True Then
            ' Writing NBR changes the key this row is indexed under, but the cursor stays on the
            ' same row, so the remaining assignments and the Update apply to it.
            ProSinMdl01.Rs1.Fields("NBR").Value = ExpTableStru.MNBR
            ProSinMdl01.Rs1.Fields("OURNBR").Value = ExpTableStru.MON
            ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Text12.Text
            ProSinMdl01.Rs1.Fields("BRAND").Value = Text13.Text
            ProSinMdl01.Rs1.Fields("MODELA").Value = Text14.Text
            ProSinMdl01.Rs1.Fields("MODELB").Value = Text15.Text
            ProSinMdl01.Rs1.Fields("YEA").Value = Text16.Text
            ProSinMdl01.Rs1.Fields("DES1").Value = Text17.Text
            ProSinMdl01.Rs1.Fields("DES2").Value = Text18.Text
            ProSinMdl01.Rs1.Fields("DES3").Value = Text19.Text
            ProSinMdl01.Rs1.Fields("DES4").Value = Text110.Text
            ProSinMdl01.Rs1.Fields("DES5").Value = Text111.Text
            ProSinMdl01.Rs1.Fields("DES6").Value = Text112.Text
            ProSinMdl01.Rs1.Fields("DES7").Value = Text113.Text
            ProSinMdl01.Rs1.Fields("DES8").Value = Text114.Text
            ProSinMdl01.Rs1.Fields("DES9").Value = Text115.Text
            ProSinMdl01.Rs1.Fields("DES10").Value = Text116.Text
            ProSinMdl01.Rs1.Fields("UNIT").Value = Text117.Text
            ' FCTY is given ExpTableStru.MFA here, but the trimmed Text124 value overwrites it
            ' further down before the first Update, so the value in the Text124 box is what gets
            ' stored.
            ProSinMdl01.Rs1.Fields("FCTY").Value = ExpTableStru.MFA
            ProSinMdl01.Rs1.Fields("HCRY").Value = Text128.Text
            ProSinMdl01.Rs1.Fields("PCRY").Value = Text125.Text
            ProSinMdl01.Rs1.Fields("LCRY").Value = Text131.Text
            ' ExpTableStru.MC is set from the Text118 price box but is not written to Rs1. NOWPRC
            ' is written separately below, and MC is reassigned from the stored NOWPRC once the
            ' history step reads the row back.
            If IsNumeric(Text118.Text) = True Then
                ExpTableStru.MC = CDbl(Text118.Text)
            Else
                ExpTableStru.MC = 0
            End If
            ' QNTY, PACK, NW and GW always receive a value: the parsed number, or 0 when the box
            ' is blank or not numeric. An emptied box therefore clears the stored figure instead
            ' of keeping it.
            If IsNumeric(Text119.Text) = True Then
                ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
            Else
                ProSinMdl01.Rs1.Fields("QNTY").Value = 0
            End If
            If IsNumeric(Text120.Text) = True Then
                ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text120.Text)
            Else
                ProSinMdl01.Rs1.Fields("PACK").Value = 0
            End If
            If IsNumeric(Text121.Text) = True Then
                ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text121.Text)
            Else
                ProSinMdl01.Rs1.Fields("NW").Value = 0
            End If
            If IsNumeric(Text122.Text) = True Then
                ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text122.Text)
            Else
                ProSinMdl01.Rs1.Fields("GW").Value = 0
            End If
            ProSinMdl01.Rs1.Fields("SASONBR").Value = Text133.Text
            ProSinMdl01.Rs1.Fields("CSTDLR").Value = Text134.Text
            ProSinMdl01.Rs1.Fields("CFTCBM").Value = Text135.Text
            ' The Q-prefixed fields are reset to 0 or an empty string on every save, whatever the
            ' form shows, so any value they held before the edit is discarded.
            ProSinMdl01.Rs1.Fields("QUP").Value = 0
            ProSinMdl01.Rs1.Fields("QQRAT").Value = 0
            ProSinMdl01.Rs1.Fields("QCRY").Value = ""
            ProSinMdl01.Rs1.Fields("QPRC").Value = 0
            ProSinMdl01.Rs1.Fields("QDTE").Value = 0
            ' MEA is derived only when both boxes are numeric and positive: PACK divided by QNTY,
            ' rounded to 4 places. For example, PACK 2.5 and QNTY 3 give 0.8333. If either value
            ' is zero, negative or not numeric, the typed Text123 value is used, or 0 when that is
            ' not numeric either. The outer IsNumeric test keeps the CDbl calls from failing,
            ' because And evaluates both sides.
            If IsNumeric(Text119.Text) = True And IsNumeric(Text120.Text) = True Then
                If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                    ProSinMdl01.Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
                Else
                    If IsNumeric(Text123.Text) = True Then
                        ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                    Else
                        ProSinMdl01.Rs1.Fields("MEA").Value = 0
                    End If
                End If
            Else
                If IsNumeric(Text123.Text) = True Then
                    ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                Else
                    ProSinMdl01.Rs1.Fields("MEA").Value = 0
                End If
            End If
            ' This trimmed Text124 value replaces the FCTY set from ExpTableStru.MFA above, and it
            ' is the one committed by the Update.
            ProSinMdl01.Rs1.Fields("FCTY").Value = Trim(Text124.Text)
            ' Unlike the quantity fields, the prices below are written only when the box holds a
            ' number. Otherwise the row keeps its previous value, so a blank price box never
            ' zeroes a stored price.
            If IsNumeric(Text118.Text) = True Then
                ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
            End If
            ' Dates are assigned as the typed string only after IsDate accepts it, so an empty or
            ' malformed date leaves the stored date unchanged.
            If IsDate(Text126.Text) = True Then
                ProSinMdl01.Rs1.Fields("PDTE").Value = Text126.Text
            End If
            If IsNumeric(Text127.Text) = True Then
                ProSinMdl01.Rs1.Fields("HIPRC").Value = CDbl(Text127.Text)
            End If
            If IsDate(Text129.Text) = True Then
                ProSinMdl01.Rs1.Fields("HDTE").Value = Text129.Text
            End If
            If IsNumeric(Text130.Text) = True Then
                ProSinMdl01.Rs1.Fields("BSTPRC").Value = CDbl(Text130.Text)
            End If
            If IsDate(Text132.Text) = True Then
                ProSinMdl01.Rs1.Fields("LDTE").Value = Text132.Text
            End If
            ' This Update commits the form values first, so the currency codes read back from the
            ' row below are the ones just saved.
            ProSinMdl01.Rs1.Update()
            'NEW CURRENCY RATE
            If Trim(ProSinMdl01.Rs1.Fields("HCRY").Value) <> "" Then
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("HCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("HQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("HQRAT").Value = 1
                End If
            End If
            '-----
            If Trim(ProSinMdl01.Rs1.Fields("LCRY").Value) <> "" Then
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("LCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("LQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("LQRAT").Value = 1
                End If
            End If
            '-----
            If Trim(ProSinMdl01.Rs1.Fields("PCRY").Value) <> "" Then
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("PCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("PQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("PQRAT").Value = 1
                End If
            End If
            ' Length, width and height are written only when numeric, so a blank box keeps the
            ' stored dimension.
            If IsNumeric(Text70.Text) = True Then
                ProSinMdl01.Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            End If
            If IsNumeric(Text71.Text) = True Then
                ProSinMdl01.Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            End If
            If IsNumeric(Text72.Text) = True Then
                ProSinMdl01.Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            End If
            ProSinMdl01.Rs1.Fields("CMINCH").Value = Text73.Text
            ' Commits the rates and dimensions set since the previous Update.
            ProSinMdl01.Rs1.Update()
            '=============================
            '=============================
            ProSinMdl01.Rs1.Fields("PCRY").Value = Text125.Text
            ProSinMdl01.Rs1.Fields("LCRY").Value = Text131.Text
            If IsNumeric(Text118.Text) = True Then
                ExpTableStru.MC = CDbl(Text118.Text)
            Else
                ExpTableStru.MC = 0
            End If
            If IsNumeric(Text119.Text) = True Then
                ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
            Else
                ProSinMdl01.Rs1.Fields("QNTY").Value = 0
            End If
            If IsNumeric(Text120.Text) = True Then
                ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text120.Text)
            Else
                ProSinMdl01.Rs1.Fields("PACK").Value = 0
            End If
            If IsNumeric(Text121.Text) = True Then
                ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text121.Text)
            Else
                ProSinMdl01.Rs1.Fields("NW").Value = 0
            End If
            If IsNumeric(Text122.Text) = True Then
                ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text122.Text)
            Else
                ProSinMdl01.Rs1.Fields("GW").Value = 0
            End If
            ProSinMdl01.Rs1.Fields("SASONBR").Value = Text133.Text
            ProSinMdl01.Rs1.Fields("CSTDLR").Value = Text134.Text
            ProSinMdl01.Rs1.Fields("CFTCBM").Value = Text135.Text
            ProSinMdl01.Rs1.Fields("QUP").Value = 0
            ProSinMdl01.Rs1.Fields("QQRAT").Value = 0
            ProSinMdl01.Rs1.Fields("QCRY").Value = ""
            ProSinMdl01.Rs1.Fields("QPRC").Value = 0
            ProSinMdl01.Rs1.Fields("QDTE").Value = 0
            ' The second pass derives MEA by the same rule as the first, so the result is
            ' identical unless the boxes changed in between.
            If IsNumeric(Text119.Text) = True And IsNumeric(Text120.Text) = True Then
                If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                    ProSinMdl01.Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
                Else
                    If IsNumeric(Text123.Text) = True Then
                        ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                    Else
                        ProSinMdl01.Rs1.Fields("MEA").Value = 0
                    End If
                End If
            Else
                If IsNumeric(Text123.Text) = True Then
                    ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                Else
                    ProSinMdl01.Rs1.Fields("MEA").Value = 0
                End If
            End If
            ProSinMdl01.Rs1.Fields("FCTY").Value = Trim(Text124.Text)
            If IsNumeric(Text118.Text) = True Then
                ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
            End If
            If IsDate(Text126.Text) = True Then
                ProSinMdl01.Rs1.Fields("PDTE").Value = Text126.Text
            End If
            If IsNumeric(Text127.Text) = True Then
                ProSinMdl01.Rs1.Fields("HIPRC").Value = CDbl(Text127.Text)
            End If
            If IsDate(Text129.Text) = True Then
                ProSinMdl01.Rs1.Fields("HDTE").Value = Text129.Text
            End If
            If IsNumeric(Text130.Text) = True Then
                ProSinMdl01.Rs1.Fields("BSTPRC").Value = CDbl(Text130.Text)
            End If
            If IsDate(Text132.Text) = True Then
                ProSinMdl01.Rs1.Fields("LDTE").Value = Text132.Text
            End If
            ' Commits the second pass of field values, so the rate lookups that follow read HCRY,
            ' LCRY and PCRY back from the committed row.
            ProSinMdl01.Rs1.Update()
            'NEW CURRENCY RATE--------------
            If Trim(ProSinMdl01.Rs1.Fields("HCRY").Value) <> "" Then
                ' Each non-blank currency code is looked up in Rs100 on whatever index that
                ' recordset already has. A match copies its RATE and no match stores 1, while a
                ' blank code leaves the rate field as it was. These rate writes stay pending until
                ' the Update after CMINCH.
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("HCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("HQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("HQRAT").Value = 1
                End If
            End If
            '-----
            If Trim(ProSinMdl01.Rs1.Fields("LCRY").Value) <> "" Then
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("LCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("LQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("LQRAT").Value = 1
                End If
            End If
            '-----
            If Trim(ProSinMdl01.Rs1.Fields("PCRY").Value) <> "" Then
                ProSinMdl01.Rs100.Requery()
                ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("PCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs100.EOF <> True Then
                    ProSinMdl01.Rs1.Fields("PQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                Else
                    ProSinMdl01.Rs1.Fields("PQRAT").Value = 1
                End If
            End If
            '------
            If IsNumeric(Text70.Text) = True Then
                ProSinMdl01.Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            End If
            If IsNumeric(Text71.Text) = True Then
                ProSinMdl01.Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            End If
            If IsNumeric(Text72.Text) = True Then
                ProSinMdl01.Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            End If
            ' CMINCH is stored as the typed text. It, the dimensions and the rates above are
            ' committed together by the Update that follows.
            ProSinMdl01.Rs1.Fields("CMINCH").Value = Text73.Text
            '-----
            ProSinMdl01.Rs1.Update()
            'UPDATE ALL ITEMS
            ProSinMdl01.Rs1.Requery()
            ' Switches Rs1 to the OURNBR index and seeks the old OURNBR held in ExpTableStru.OON,
            ' so that every row sharing it can be given the edited details. The requery comes
            ' first so the row just saved is seen with its new values. If OURNBR changed, that row
            ' is now filed under MON and is not visited here.
            ProSinMdl01.Rs1.Index = "OURNBR"
            ProSinMdl01.Rs1.Seek(ExpTableStru.OON, ADODB.SeekEnum.adSeekFirstEQ)
            '28/10/2014 ADD MORE NOT EOF THEN NEXT
            If ProSinMdl01.Rs1.EOF <> True Then 'ITEM FOUND.
                ' Each pass handles one row. If the row's trimmed OURNBR still equals the trimmed
                ' OON, it is rewritten; otherwise the cursor is forced to EOF with MoveLast and
                ' MoveNext, which ends the loop. Rows with equal keys sit together in the index,
                ' so the first non-matching row means no further matches follow.
                Do
                    ' Both sides are trimmed, so trailing spaces in the stored OURNBR or in OON do
                    ' not prevent a match.
                    If Trim(ProSinMdl01.Rs1.Fields("OURNBR").Value) = Trim(ExpTableStru.OON) Then
                        ' Matching rows receive the new OURNBR and all descriptive fields from the
                        ' form but keep their own NBR. As a result, several item numbers can end
                        ' up carrying the same edited details.
                        ProSinMdl01.Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                        ProSinMdl01.Rs1.Fields("FCTYNBR").Value = Text12.Text
                        ProSinMdl01.Rs1.Fields("BRAND").Value = Text13.Text
                        ProSinMdl01.Rs1.Fields("MODELA").Value = Text14.Text
                        ProSinMdl01.Rs1.Fields("MODELB").Value = Text15.Text
                        ProSinMdl01.Rs1.Fields("YEA").Value = Text16.Text
                        ProSinMdl01.Rs1.Fields("DES1").Value = Text17.Text
                        ProSinMdl01.Rs1.Fields("DES2").Value = Text18.Text
                        ProSinMdl01.Rs1.Fields("DES3").Value = Text19.Text
                        ProSinMdl01.Rs1.Fields("DES4").Value = Text110.Text
                        ProSinMdl01.Rs1.Fields("DES5").Value = Text111.Text
                        ProSinMdl01.Rs1.Fields("DES6").Value = Text112.Text
                        ProSinMdl01.Rs1.Fields("DES7").Value = Text113.Text
                        ProSinMdl01.Rs1.Fields("DES8").Value = Text114.Text
                        ProSinMdl01.Rs1.Fields("DES9").Value = Text115.Text
                        ProSinMdl01.Rs1.Fields("DES10").Value = Text116.Text
                        ProSinMdl01.Rs1.Fields("UNIT").Value = Text117.Text
                        ' As with the edited row, this FCTY value is overwritten by the trimmed
                        ' Text124 further down, before the row's first Update.
                        ProSinMdl01.Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                        ProSinMdl01.Rs1.Fields("HCRY").Value = Text128.Text
                        ProSinMdl01.Rs1.Fields("PCRY").Value = Text125.Text
                        ProSinMdl01.Rs1.Fields("LCRY").Value = Text131.Text
                        If IsNumeric(Text118.Text) = True Then
                            ExpTableStru.MC = CDbl(Text118.Text)
                        Else
                            ExpTableStru.MC = 0
                        End If
                        If IsNumeric(Text119.Text) = True Then
                            ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text120.Text) = True Then
                            ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text121.Text) = True Then
                            ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text121.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text122.Text) = True Then
                            ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text122.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("GW").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("SASONBR").Value = Text133.Text
                        ProSinMdl01.Rs1.Fields("CSTDLR").Value = Text134.Text
                        ProSinMdl01.Rs1.Fields("CFTCBM").Value = Text135.Text
                        ProSinMdl01.Rs1.Fields("QUP").Value = 0
                        ProSinMdl01.Rs1.Fields("QQRAT").Value = 0
                        ProSinMdl01.Rs1.Fields("QCRY").Value = ""
                        ProSinMdl01.Rs1.Fields("QPRC").Value = 0
                        ProSinMdl01.Rs1.Fields("QDTE").Value = 0
                        ' MEA for each matching row is derived from the form's boxes by the same
                        ' rule as for the edited row, not from that row's own QNTY and PACK.
                        If IsNumeric(Text119.Text) = True And IsNumeric(Text120.Text) = True Then
                            If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                                ProSinMdl01.Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
                            Else
                                If IsNumeric(Text123.Text) = True Then
                                    ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                                Else
                                    ProSinMdl01.Rs1.Fields("MEA").Value = 0
                                End If
                            End If
                        Else
                            If IsNumeric(Text123.Text) = True Then
                                ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                            Else
                                ProSinMdl01.Rs1.Fields("MEA").Value = 0
                            End If
                        End If
                        ProSinMdl01.Rs1.Fields("FCTY").Value = Trim(Text124.Text)
                        If IsNumeric(Text118.Text) = True Then
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
                        End If
                        If IsDate(Text126.Text) = True Then
                            ProSinMdl01.Rs1.Fields("PDTE").Value = Text126.Text
                        End If
                        If IsNumeric(Text127.Text) = True Then
                            ProSinMdl01.Rs1.Fields("HIPRC").Value = CDbl(Text127.Text)
                        End If
                        If IsDate(Text129.Text) = True Then
                            ProSinMdl01.Rs1.Fields("HDTE").Value = Text129.Text
                        End If
                        If IsNumeric(Text130.Text) = True Then
                            ProSinMdl01.Rs1.Fields("BSTPRC").Value = CDbl(Text130.Text)
                        End If
                        If IsDate(Text132.Text) = True Then
                            ProSinMdl01.Rs1.Fields("LDTE").Value = Text132.Text
                        End If
                        ' Each matching row goes through the same sequence as the edited row:
                        ' write and Update, look up rates, Update, write again with rates and
                        ' dimensions, then Update a final time.
                        ProSinMdl01.Rs1.Update()
                        'NEW CURRENCY RATE
                        If Trim(ProSinMdl01.Rs1.Fields("HCRY").Value) <> "" Then
                            ' Rates are looked up from the codes just committed for this row, with
                            ' 1 stored when Rs100 has no matching code and nothing written when
                            ' the code is blank.
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("HCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("HQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("HQRAT").Value = 1
                            End If
                        End If
                        '-----
                        If Trim(ProSinMdl01.Rs1.Fields("LCRY").Value) <> "" Then
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("LCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("LQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("LQRAT").Value = 1
                            End If
                        End If
                        '-----
                        If Trim(ProSinMdl01.Rs1.Fields("PCRY").Value) <> "" Then
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("PCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("PQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("PQRAT").Value = 1
                            End If
                        End If
                        ProSinMdl01.Rs1.Update()
                        '====================================================


                        '=============================
                        ProSinMdl01.Rs1.Fields("PCRY").Value = Text125.Text
                        ' Second pass over the current matching row, which repeats the field
                        ' writes and rate lookups, commits them, and only then sets the
                        ' dimensions.
                        ProSinMdl01.Rs1.Fields("LCRY").Value = Text131.Text
                        If IsNumeric(Text118.Text) = True Then
                            ExpTableStru.MC = CDbl(Text118.Text)
                        Else
                            ExpTableStru.MC = 0
                        End If
                        If IsNumeric(Text119.Text) = True Then
                            ProSinMdl01.Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text120.Text) = True Then
                            ProSinMdl01.Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text121.Text) = True Then
                            ProSinMdl01.Rs1.Fields("NW").Value = CDbl(Text121.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text122.Text) = True Then
                            ProSinMdl01.Rs1.Fields("GW").Value = CDbl(Text122.Text)
                        Else
                            ProSinMdl01.Rs1.Fields("GW").Value = 0
                        End If
                        ProSinMdl01.Rs1.Fields("SASONBR").Value = Text133.Text
                        ProSinMdl01.Rs1.Fields("CSTDLR").Value = Text134.Text
                        ProSinMdl01.Rs1.Fields("CFTCBM").Value = Text135.Text
                        ProSinMdl01.Rs1.Fields("QUP").Value = 0
                        ProSinMdl01.Rs1.Fields("QQRAT").Value = 0
                        ProSinMdl01.Rs1.Fields("QCRY").Value = ""
                        ProSinMdl01.Rs1.Fields("QPRC").Value = 0
                        ProSinMdl01.Rs1.Fields("QDTE").Value = 0
                        If IsNumeric(Text119.Text) = True And IsNumeric(Text120.Text) = True Then
                            If CDbl(Text119.Text) > 0 And CDbl(Text120.Text) > 0 Then
                                ProSinMdl01.Rs1.Fields("MEA").Value = Math.Round(CDbl(Text120.Text) / CDbl(Text119.Text), 4)
                            Else
                                If IsNumeric(Text123.Text) = True Then
                                    ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                                Else
                                    ProSinMdl01.Rs1.Fields("MEA").Value = 0
                                End If
                            End If
                        Else
                            If IsNumeric(Text123.Text) = True Then
                                ProSinMdl01.Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                            Else
                                ProSinMdl01.Rs1.Fields("MEA").Value = 0
                            End If
                        End If
                        ProSinMdl01.Rs1.Fields("FCTY").Value = Trim(Text124.Text)
                        If IsNumeric(Text118.Text) = True Then
                            ProSinMdl01.Rs1.Fields("NOWPRC").Value = CDbl(Text118.Text)
                        End If
                        If IsDate(Text126.Text) = True Then
                            ProSinMdl01.Rs1.Fields("PDTE").Value = Text126.Text
                        End If
                        If IsNumeric(Text127.Text) = True Then
                            ProSinMdl01.Rs1.Fields("HIPRC").Value = CDbl(Text127.Text)
                        End If
                        If IsDate(Text129.Text) = True Then
                            ProSinMdl01.Rs1.Fields("HDTE").Value = Text129.Text
                        End If
                        If IsNumeric(Text130.Text) = True Then
                            ProSinMdl01.Rs1.Fields("BSTPRC").Value = CDbl(Text130.Text)
                        End If
                        If IsDate(Text132.Text) = True Then
                            ProSinMdl01.Rs1.Fields("LDTE").Value = Text132.Text
                        End If
                        ProSinMdl01.Rs1.Update()
                        'NEW CURRENCY RATE-------
                        If Trim(ProSinMdl01.Rs1.Fields("HCRY").Value) <> "" Then
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("HCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("HQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("HQRAT").Value = 1
                            End If
                        End If
                        '-----
                        If Trim(ProSinMdl01.Rs1.Fields("LCRY").Value) <> "" Then
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("LCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("LQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("LQRAT").Value = 1
                            End If
                        End If
                        '-----
                        If Trim(ProSinMdl01.Rs1.Fields("PCRY").Value) <> "" Then
                            ProSinMdl01.Rs100.Requery()
                            ProSinMdl01.Rs100.Seek(ProSinMdl01.Rs1.Fields("PCRY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                            If ProSinMdl01.Rs100.EOF <> True Then
                                ProSinMdl01.Rs1.Fields("PQRAT").Value = ProSinMdl01.Rs100.Fields("RATE").Value
                            Else
                                ProSinMdl01.Rs1.Fields("PQRAT").Value = 1
                            End If
                        End If
                        ' For matching rows, dimensions are set only in this second pass and only
                        ' when the box is numeric.
                        If IsNumeric(Text70.Text) = True Then
                            ProSinMdl01.Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
                        End If
                        If IsNumeric(Text71.Text) = True Then
                            ProSinMdl01.Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
                        End If
                        If IsNumeric(Text72.Text) = True Then
                            ProSinMdl01.Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
                        End If
                        ProSinMdl01.Rs1.Fields("CMINCH").Value = Text73.Text
                        ' Commits this row before the cursor moves. How the next row is reached
                        ' depends on whether OURNBR changed.
                        ProSinMdl01.Rs1.Update()
                        'move next 28/10/2014
                        If Trim(ExpTableStru.MON) = Trim(ExpTableStru.OON) Then
                            ' When OURNBR is unchanged, the row keeps its place in the OURNBR
                            ' index, so MoveNext reaches the next candidate. Moving past the last
                            ' row sets EOF and ends the loop.
                            ProSinMdl01.Rs1.MoveNext()
                        Else
                            ' The row now sits under MON in the index, so seek the next row that
                            ' still carries the old number.
                            ProSinMdl01.Rs1.Seek(ExpTableStru.OON, ADODB.SeekEnum.adSeekFirstEQ)
                        End If
                        'move next 28/10/2014
                    Else
                        ' Reached on the first row whose OURNBR differs from OON. Moving past the
                        ' last record sets EOF, so the Loop Until test exits.
                        ProSinMdl01.Rs1.MoveLast()
                        ProSinMdl01.Rs1.MoveNext()
                    End If
                Loop Until ProSinMdl01.Rs1.EOF = True
            End If
            '================================
            'INPUT TO HISTORY.
            '================================
            ProSinMdl01.Rs1.Requery()
            ' Reads back the first row now filed under the new OURNBR, after a requery, so the
            ' history data comes from what was stored rather than from the text boxes. If no such
            ' row exists, neither the history call nor the Rs9 step runs.
            ProSinMdl01.Rs1.Index = "OURNBR"
            ProSinMdl01.Rs1.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs1.EOF <> True Then
                ' Several rows may share OURNBR, so the row found here need not be the edited one.
                ' MNBR is set from Text10 again further down, which means the history call and Rs9
                ' use the edited number while every other field comes from this row.
                ExpTableStru.MNBR = ProSinMdl01.Rs1.Fields("NBR").Value
                ExpTableStru.MON = ProSinMdl01.Rs1.Fields("OURNBR").Value
                ExpTableStru.FNBR = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                ExpTableStru.MBND = ProSinMdl01.Rs1.Fields("BRAND").Value
                ExpTableStru.MDLA = ProSinMdl01.Rs1.Fields("MODELA").Value
                ExpTableStru.MDLB = ProSinMdl01.Rs1.Fields("MODELB").Value
                ExpTableStru.MYE = ProSinMdl01.Rs1.Fields("YEA").Value
                ExpTableStru.MDS1 = ProSinMdl01.Rs1.Fields("DES1").Value
                ExpTableStru.MDS2 = ProSinMdl01.Rs1.Fields("DES2").Value
                ExpTableStru.MDS3 = ProSinMdl01.Rs1.Fields("DES3").Value
                ExpTableStru.MDS4 = ProSinMdl01.Rs1.Fields("DES4").Value
                ExpTableStru.MDS5 = ProSinMdl01.Rs1.Fields("DES5").Value
                ExpTableStru.MDS6 = ProSinMdl01.Rs1.Fields("DES6").Value
                ExpTableStru.MDS7 = ProSinMdl01.Rs1.Fields("DES7").Value
                ExpTableStru.MDS8 = ProSinMdl01.Rs1.Fields("DES8").Value
                ExpTableStru.MDS9 = ProSinMdl01.Rs1.Fields("DES9").Value
                ExpTableStru.MDS10 = ProSinMdl01.Rs1.Fields("DES10").Value
                ' MQ, MQUP and MUP are zeroed, while MC, MNOW and MPIC all take the stored NOWPRC.
                ' If the price box was never numeric, this is the row's older NOWPRC.
                ExpTableStru.MQ = 0
                ExpTableStru.MU = ProSinMdl01.Rs1.Fields("UNIT").Value
                ExpTableStru.MQUP = 0
                ExpTableStru.MUP = 0
                ExpTableStru.MFA = ProSinMdl01.Rs1.Fields("FCTY").Value
                ExpTableStru.MC = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                ExpTableStru.MNOW = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                ExpTableStru.MPIC = ProSinMdl01.Rs1.Fields("NOWPRC").Value
                ExpTableStru.MMEA = ProSinMdl01.Rs1.Fields("MEA").Value
                ExpTableStru.MPQ = ProSinMdl01.Rs1.Fields("QNTY").Value
                ExpTableStru.MCFT = ProSinMdl01.Rs1.Fields("PACK").Value
                ExpTableStru.MNW = ProSinMdl01.Rs1.Fields("NW").Value
                ExpTableStru.MGW = ProSinMdl01.Rs1.Fields("GW").Value
                ' The two check boxes are recorded in ExpTableStru as "Y" or "N" flags.
                If ChkToDes.Checked = True Then
                    ExpTableStru.TODES = "Y"
                Else
                    ExpTableStru.TODES = "N"
                End If
                If ChkToDbs.Checked = True Then
                    ExpTableStru.TODBS = "Y"
                Else
                    ExpTableStru.TODBS = "N"
                End If
                ' MNBR is restored to the number typed on the form, replacing the NBR of whichever
                ' row the OURNBR seek found.
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = ExpTableStru.MON
                ' ExpTableStru is fully filled just before this call. The HKS step below reads
                ' MNBR, MFA and the other fields from it as they stand after the call returns.
                ExpOdrToHistory.PiToMdb()
                'no delete in profunma file.
                If ProSinMdl01.CaseType = "HKS" Then
                    ' Runs only for CaseType "HKS". Rs9 is searched on the NBRFCTY index with a
                    ' two-part key, where the array supplies NBR then FCTY in the index's column
                    ' order. MFA here is the FCTY just read from Rs1, which is the trimmed Text124
                    ' value.
                    ProSinMdl01.Rs9.Requery()
                    ProSinMdl01.Rs9.Index = "NBRFCTY"
                    ProSinMdl01.Rs9.Seek(New Object() {ExpTableStru.MNBR, ExpTableStru.MFA}, ADODB.SeekEnum.adSeekFirstEQ)
                    ' When no Rs9 row has that NBR and FCTY pair, a new row is added. Otherwise
                    ' the found row is updated in place.
                    If ProSinMdl01.Rs9.EOF = True Then 'ITEM NOT FOUND ADD NEW
                        ProSinMdl01.Rs9.AddNew()
                        ' Every field of the new row is first given a default: an empty string for
                        ' adVarWChar fields and 0 for all other types. The row is then saved, so
                        ' no field is left Null before the real values are written.
                        For r As Integer = 0 To ProSinMdl01.Rs9.Fields.Count - 1
                            If ProSinMdl01.Rs9.Fields(r).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs9.Fields(r).Value = ""
                            Else
                                ProSinMdl01.Rs9.Fields(r).Value = 0
                            End If
                        Next
                        ' After AddNew and Update, the cursor stays on the new row, so the
                        ' assignments below edit it and the final Update commits them.
                        ProSinMdl01.Rs9.Update()
                        ' ITMREC takes the next number from the form's WksRec counter, which
                        ' advances in step. For example, WksRec 41 gives ITMREC 42 and leaves
                        ' WksRec at 42.
                        ProSinMdl01.Rs9.Fields("ITMREC").Value = WksRec + 1
                        WksRec = WksRec + 1
                        ProSinMdl01.Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        ProSinMdl01.Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        ProSinMdl01.Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        ProSinMdl01.Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        ProSinMdl01.Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        ProSinMdl01.Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        ProSinMdl01.Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        ProSinMdl01.Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        ProSinMdl01.Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        ProSinMdl01.Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        ProSinMdl01.Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        ProSinMdl01.Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        ProSinMdl01.Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        ProSinMdl01.Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        ProSinMdl01.Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        ProSinMdl01.Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        ProSinMdl01.Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        ProSinMdl01.Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        ProSinMdl01.Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        ProSinMdl01.Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        ProSinMdl01.Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        ProSinMdl01.Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        ProSinMdl01.Rs9.Fields("NW").Value = ExpTableStru.MNW
                        ProSinMdl01.Rs9.Fields("GW").Value = ExpTableStru.MGW
                        ' PDTE is copied from the Rs1 row found by the OURNBR seek, not from
                        ' ExpTableStru, because the structure has no slot for it here.
                        ProSinMdl01.Rs9.Fields("PDTE").Value = ProSinMdl01.Rs1.Fields("PDTE").Value
                        ProSinMdl01.Rs9.Update()
                    Else
                        ' An existing row with this NBR and FCTY is overwritten with the same
                        ' fields. Its ITMREC is left unchanged and WksRec is not advanced.
                        ProSinMdl01.Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        ProSinMdl01.Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        ProSinMdl01.Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        ProSinMdl01.Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        ProSinMdl01.Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        ProSinMdl01.Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        ProSinMdl01.Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        ProSinMdl01.Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        ProSinMdl01.Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        ProSinMdl01.Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        ProSinMdl01.Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        ProSinMdl01.Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        ProSinMdl01.Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        ProSinMdl01.Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        ProSinMdl01.Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        ProSinMdl01.Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        ProSinMdl01.Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        ProSinMdl01.Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        ProSinMdl01.Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        ProSinMdl01.Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        ProSinMdl01.Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        ProSinMdl01.Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        ProSinMdl01.Rs9.Fields("NW").Value = ExpTableStru.MNW
                        ProSinMdl01.Rs9.Fields("GW").Value = ExpTableStru.MGW
                        ProSinMdl01.Rs9.Fields("PDTE").Value = ProSinMdl01.Rs1.Fields("PDTE").Value
                        ProSinMdl01.Rs9.Update()
                    End If
                End If
            End If
        End If
    End Sub
End Class
