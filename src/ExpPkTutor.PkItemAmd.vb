' Applies the packing-item editor's text boxes to the item row in Rs1, either amending it (Para2
' "AM") or deleting it (Para2 "DL"), and keeps the running totals TTPKG, TTGW and TTMEA in step.
' When ExpTableStru.PINO is set, the full field set is written, the linked Rs5 row is updated with
' per-package shipped quantities, and DoStdPkgToPiFcty may run. Otherwise only cartons, weights,
' measure and descriptions are written. A delete removes the row, renumbers every remaining row
' and rebuilds all totals from scratch. The call ends by hiding the edit controls and either
' reopening the item list or closing the form when no rows remain.
Imports ADODB
Partial Public Class ExpPkTutor
    Inherits Form

    ''' <summary>
    ''' Expects PKREC, Para2 and the previous row values OCTN1, OTGW and OTMEA to be set before the
    ''' call. Amend mode changes each running total by adding the new row value and subtracting the
    ''' old one, so stale old values would skew the totals.
    ''' </summary>
    Public Sub PkItemAmd()
        ' The recordset is refreshed, and ITMREC is made the active index before Seek, so the
        ' cursor lands on the row numbered PKREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
        ' A non-empty PI number selects the full write path, which fills item identity fields and
        ' updates Rs5. With no PI number, only the reduced amend or delete handling further down
        ' runs.
        If ExpTableStru.PINO <> "" Then
            If Para2 = "DL" Then
                text10.Enabled = True
                text12.Enabled = True
                text13.Enabled = True
                text14.Enabled = True
                text15.Enabled = True
                text16.Enabled = True
            End If
            ' Blank or zero entries are rewritten as 0 so the later bare CDbl calls can parse
            ' them. OrElse stops CDbl from running on a blank box. IPK1 is only refreshed when the
            ' start carton is non-zero.
            If Trim(Text10.Text) = "" OrElse CDbl(text10.Text) = 0 Then
                text10.Text = 0
            Else
                text10.Text = CDbl(text10.Text)
                IPK1 = CDbl(text10.Text)
            End If
            If Trim(text11.Text) = "" OrElse CDbl(text11.Text) = 0 Then
                text11.Text = 0
            Else
                text11.Text = CDbl(text11.Text)
            End If
            If Trim(Text12.Text) = "" OrElse CDbl(text12.Text) = 0 Then
                text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" OrElse CDbl(text13.Text) = 0 Then
                text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" OrElse CDbl(text14.Text) = 0 Then
                text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" OrElse CDbl(text15.Text) = 0 Then
                text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
            With Rs1
                ' PK1 holds the first carton number, and the "NO." prefix in S1 is written only
                ' when that number is non-zero.
                If CDbl(text10.Text) <> 0 Then
                    .Fields("PK1").Value = Text10.Text
                    .Fields("S1").Value = "NO."
                Else
                    .Fields("PK1").Value = 0
                    .Fields("S1").Value = ""
                End If
                ' A non-zero end carton makes this row a carton range. For example, cartons 5 to
                ' 12 give CTN1 = 12 - 5 + 1 = 8. With 6 pieces per carton in Text12, that gives Q
                ' = 48.
                If CDbl(Text11.Text) <> 0 Then
                    .Fields("PK2").Value = Text11.Text
                    .Fields("S2").Value = "-"
                    .Fields("A1").Value = "@"
                    If CDbl(text10.Text) = 0 Then
                        .Fields("PK1").Value = Text11.Text
                    End If
                    ' The subtraction and multiplication on the Text strings rely on VB coercing
                    ' the strings to Double.
                    .Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                    .Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                    ' TTPKG moves by the change in carton count. For example, OCTN1 = 4 and a new
                    ' range of 8 raises TTPKG by 4.
                    If Para2 = "AM" Then TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) - (OCTN1)
                Else
                    .Fields("PK2").Value = 0
                    .Fields("S2").Value = ""
                    .Fields("A1").Value = ""
                    ' A single-carton row takes Q straight from the per-carton quantity. CTN1 is
                    ' set to 1 only when a start number exists; otherwise it is left unchanged.
                    .Fields("Q").Value = (Text12.Text)
                    If CDbl(Text10.Text) <> 0 Then
                        .Fields("CTN1").Value = 1
                    End If
                    ' For a single carton, the new count is 1 if a start number exists and 0 if
                    ' not, minus the old count OCTN1.
                    If Para2 = "AM" Then TTPKG = TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0) - (OCTN1)
                End If
                If CDbl(Text12.Text) <> 0 Then
                    .Fields("SQ").Value = (Text12.Text)
                Else
                    Rs1.Fields("SQ").Value = 0
                End If
                ' NW is a per-carton weight, and TNW multiplies it by the carton count. For
                ' example, 8 cartons at 12.5 give 100. Without a range, TNW equals NW.
                If CDbl(Text13.Text) <> 0 Then
                    .Fields("NW").Value = (Text13.Text)
                    If CDbl(Text11.Text) <> 0 Then
                        .Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        .Fields("TNW").Value = (Text13.Text)
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                ' Gross weight follows the same per-carton and total pattern as net weight. TTGW
                ' is then moved by the new TGW minus the old value OTGW.
                If CDbl(Text14.Text) <> 0 Then
                    .Fields("GW").Value = (Text14.Text)
                    If CDbl(Text11.Text) <> 0 Then
                        .Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        If Para2 = "AM" Then TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (CDbl(Text14.Text)) - OTGW
                    Else
                        .Fields("TGW").Value = (Text14.Text)
                        If Para2 = "AM" Then TTGW = TTGW + CDbl(Text14.Text) - (OTGW)
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                ' FRTCAC "2" rounds the measurement to 4 decimals, and any other value rounds it
                ' to 2. For example, 0.12345 becomes 0.1235 under "2" and 0.12 otherwise. Both MEA
                ' and the TMEA product use the rounded value.
                If CDbl(Text15.Text) <> 0 Then
                    If FRTCAC = "2" Then
                        .Fields("MEA").Value = (Math.Round(CDbl(Text15.Text), 4))
                        If CDbl(Text11.Text) <> 0 Then
                            .Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4))
                            If Para2 = "AM" Then TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                            ' In delete mode the old measure is taken out of TTMEA here. The
                            ' delete pass at the end of the method later resets TTMEA and sums it
                            ' again from the remaining rows.
                            If Para2 = "DL" Then TTMEA = TTMEA - (OTMEA)
                        Else
                            .Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 4))
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - (OTMEA)
                            If Para2 = "DL" Then TTMEA = TTMEA - (OTMEA)
                        End If
                    Else
                        .Fields("MEA").Value = (Math.Round(CDbl(Text15.Text), 2))
                        If CDbl(Text11.Text) <> 0 Then
                            .Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2))
                            If Para2 = "AM" Then TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                        Else
                            .Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 2))
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - (OTMEA)
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    .Fields("PKTL").Value = Text16.Text
                Else
                    .Fields("PKTL").Value = ""
                End If
                ' PkTailChr keeps the raw tail text, even when it is blank.
                PkTailChr = Text16.Text
                ' HSCODE is written only for case type "RT" and only when the box is non-empty, so
                ' a blank entry leaves the stored code unchanged.
                If CaseType = "RT" Then
                    If Trim(Text17.Text) <> "" Then
                        .Fields("HSCODE").Value = Text17.Text
                    End If
                End If
                ' Identity, model, description and unit fields are copied one-to-one from their
                ' boxes, and the row is stamped with the current PI number in PIODNB.
                .Fields("RCN").Value = Text1147.Text
                .Fields("CSREC").Value = Text118.Text
                .Fields("NBR").Value = Text119.Text
                .Fields("OURNBR").Value = Text120.Text
                .Fields("PINBR").Value = Text121.Text
                .Fields("FCTYNBR").Value = Text122.Text
                .Fields("BRAND").Value = Text125.Text
                .Fields("MODELA").Value = Text126.Text
                .Fields("MODELB").Value = Text127.Text
                .Fields("YEA").Value = Text129.Text
                .Fields("DES1").Value = Text130.Text
                .Fields("DES2").Value = Text131.Text
                .Fields("DES3").Value = Text132.Text
                .Fields("DES4").Value = Text133.Text
                .Fields("DES5").Value = Text134.Text
                .Fields("DES6").Value = Text135.Text
                .Fields("DES7").Value = Text136.Text
                .Fields("DES8").Value = Text137.Text
                .Fields("DES9").Value = Text138.Text
                .Fields("DES10").Value = Text139.Text
                .Fields("DESP1").Value = Text140.Text
                .Fields("DESP2").Value = Text141.Text
                .Fields("DESP3").Value = Text142.Text
                .Fields("DESP4").Value = Text143.Text
                .Fields("DESP5").Value = Text144.Text
                .Fields("DESP6").Value = Text145.Text
                .Fields("DESP7").Value = Text146.Text
                .Fields("DESP8").Value = Text147.Text
                .Fields("DESP9").Value = Text148.Text
                .Fields("DESP10").Value = Text149.Text
                .Fields("DESC1").Value = Text150.Text
                .Fields("DESC2").Value = Text151.Text
                .Fields("DESC3").Value = Text152.Text
                .Fields("DESC4").Value = Text153.Text
                .Fields("DESC5").Value = Text154.Text
                .Fields("DESC6").Value = Text155.Text
                .Fields("DESC7").Value = Text156.Text
                .Fields("DESC8").Value = Text157.Text
                .Fields("DESC9").Value = Text158.Text
                .Fields("DESC10").Value = Text159.Text
                .Fields("DESE1").Value = Text160.Text
                .Fields("DESE2").Value = Text161.Text
                .Fields("DESE3").Value = Text162.Text
                .Fields("DESE4").Value = Text163.Text
                .Fields("DESE5").Value = Text164.Text
                .Fields("DESE6").Value = Text165.Text
                .Fields("DESE7").Value = Text166.Text
                .Fields("DESE8").Value = Text167.Text
                .Fields("DESE9").Value = Text168.Text
                .Fields("DESE10").Value = Text169.Text
                .Fields("UNIT").Value = Text170.Text
                .Fields("CUNIT").Value = Text171.Text
                .Fields("PIODNB").Value = ExpTableStru.PINO
                .Fields("FCTY").Value = text172.Text
                ' SHMK records the factory option as "D" when OptFcty is checked and "A" when it
                ' is not.
                If OptFcty.Checked = True Then
                    .Fields("SHMK").Value = "D"
                Else
                    .Fields("SHMK").Value = "A"
                End If
                ' Rs1 is committed here, before the Rs5 row is touched.
                .Update()
                ' Rs5 is positioned on RECN using the same ITMREC index name, rather than on
                ' PKREC.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(RECN, SeekEnum.adSeekFirstEQ)
                Dim I As Integer
                ' Every DBNull field is replaced: type 202 (adVarWChar) gets an empty string and
                ' all other types get 0. This lets the slot comparisons and the BQ sum below run
                ' without null values.
                For I = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(I).Value) = True Then
                        If Rs5.Fields(I).Type = 202 Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next
                Rs5.Update()
                ' The CFTCBM value is read after the null cleanup, so it is at worst 0 or "", and
                ' it is copied back to Rs1 further down if it differs.
                MainItemMEA = Rs5.Fields("CFTCBM").Value
                Dim KK As Integer
                ' VOTP1 turns "Y" once a slot already holding PKNO has been found.
                VOTP1 = "N"
                ' The slots PK01 to PK10 pair with BQ01 to BQ10. A slot already holding PKNO has
                ' QTYCHK added to its quantity. Otherwise, the first empty slot reached takes PKNO
                ' and QTYCHK. Slots are checked in order. For example, with PK01 = "A", PK02 empty
                ' and PKNO = "B", PK02 becomes "B" and BQ02 becomes QTYCHK.
                For KK = 1 To 10
                    OTEXPN = "PK" & Format(KK, "00")
                    BB = "BQ" & Format(KK, "00")
                    If IsDBNull(Rs5.Fields(OTEXPN)) = False And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                        If Rs5.Fields(OTEXPN).Value = PKNO Then
                            VOTP1 = "Y"
                            Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                            ' PSHQTY mirrors the quantity of the slot just changed, not the sum of
                            ' all slots.
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields(BB).Value
                            ' Setting KK to 11 makes Next step past 10, which ends the scan after
                            ' the first slot is used.
                            KK = 11
                        End If
                    Else
                        If VOTP1 = "N" Then
                            Rs5.Fields(OTEXPN).Value = PKNO
                            Rs5.Fields(BB).Value = QTYCHK
                            Rs5.Fields("PSHQTY").Value = QTYCHK
                            KK = 11
                        End If
                    End If
                Next
                ' TSHQTY is the sum of all ten BQ slots. This depends on the earlier null cleanup
                ' having turned empty slots into 0.
                Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Rs5.Update()
                ' Comparing trimmed strings means a second Rs1 update happens only when the Rs5
                ' measure actually differs.
                If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMEA) Then
                    Rs1.Fields("CFTCBM").Value = MainItemMEA
                    Rs1.Update()
                End If
                ' For case types STA, STB and STM, standard packing is pushed when PK1, NW, GW,
                ' MEA and SQ are non-zero and a PI number is present. Other case types also need
                ' PK2 to be non-zero, OptStdPk to be checked, and Version/FRTCAC to be either
                ' "TW"/"1" or "CN"/"2".
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        Call DoStdPkgToPiFcty()
                    End If
                Else
                    If OptStdPk.Checked = True Then
                        If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If Version = "TW" And FRTCAC = "1" Then
                                Call DoStdPkgToPiFcty()
                            End If
                            If Version = "CN" And FRTCAC = "2" Then
                                Call DoStdPkgToPiFcty()
                            End If
                        End If
                    End If
                End If
                ' QTYCHK (VB names are case-insensitive) and TEMPI are cleared so the next edit
                ' starts fresh.
                qtyChk = 0
                TEMPI = "N"
                If NETORSIN <> "NET1" And NETORSIN <> "SIN" Then
                Else
                End If
            End With
        Else
            ' Without a PI number, amend mode writes only cartons, weights, measure, tail and HS
            ' code. Q and SQ are not written.
            If Para2 = "AM" Then
                ' Only the start carton box is normalised here, so the other numeric boxes must
                ' already hold parseable numbers for the CDbl calls below.
                If Trim(text10.Text) = "" Then text10.Text = 0
                With Rs1
                    If CDbl(text10.Text) <> 0 Then
                        .Fields("PK1").Value = Text10.Text
                        .Fields("S1").Value = "NO."
                    Else
                        .Fields("PK1").Value = 0
                        .Fields("S1").Value = ""
                    End If
                    If CDbl(Text11.Text) <> 0 Then
                        .Fields("PK2").Value = Text11.Text
                        .Fields("S2").Value = "-"
                        .Fields("A1").Value = "@"
                        If CDbl(text10.Text) = 0 Then
                            .Fields("PK1").Value = Text11.Text
                        End If
                        .Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                        If Para2 = "AM" Then TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) - (OCTN1)
                    Else
                        .Fields("PK2").Value = 0
                        .Fields("S2").Value = ""
                        .Fields("A1").Value = ""
                        If CDbl(Text10.Text) <> 0 Then
                            .Fields("CTN1").Value = 1
                        End If
                        If Para2 = "AM" Then TTPKG = TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0) - (OCTN1)
                    End If
                    If CDbl(Text13.Text) <> 0 Then
                        .Fields("NW").Value = (Text13.Text)
                        If CDbl(Text11.Text) <> 0 Then
                            .Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                        Else
                            .Fields("TNW").Value = (Text13.Text)
                        End If
                    Else
                        Rs1.Fields("NW").Value = 0
                        Rs1.Fields("TNW").Value = 0
                    End If
                    If CDbl(Text14.Text) <> 0 Then
                        .Fields("GW").Value = (Text14.Text)
                        If CDbl(Text11.Text) <> 0 Then
                            .Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                            If Para2 = "AM" Then TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (CDbl(Text14.Text)) - OTGW
                        Else
                            .Fields("TGW").Value = (Text14.Text)
                            If Para2 = "AM" Then TTGW = TTGW + CDbl(Text14.Text) - (OTGW)
                        End If
                    Else
                        Rs1.Fields("GW").Value = 0
                        Rs1.Fields("TGW").Value = 0
                    End If
                    If CDbl(Text15.Text) <> 0 Then
                        If FRTCAC = "2" Then
                            .Fields("MEA").Value = (Math.Round(CDbl(Text15.Text), 4))
                            If CDbl(Text11.Text) <> 0 Then
                                .Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4))
                                If Para2 = "AM" Then TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                            Else
                                .Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 4))
                                If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - (OTMEA)
                            End If
                        Else
                            .Fields("MEA").Value = (Math.Round(CDbl(Text15.Text), 2))
                            If CDbl(Text11.Text) <> 0 Then
                                .Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2))
                                If Para2 = "AM" Then TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) * (Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                            Else
                                .Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 2))
                                If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - (OTMEA)
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Rs1.Fields("TMEA").Value = 0
                    End If
                    If Trim(Text16.Text) <> "" Then
                        .Fields("PKTL").Value = Text16.Text
                    Else
                        .Fields("PKTL").Value = ""
                    End If
                    PkTailChr = Text16.Text
                    If CaseType = "RT" Then
                        If Trim(Text17.Text) <> "" Then
                            .Fields("HSCODE").Value = Text17.Text
                        End If
                    End If
                    ' The same ten description boxes, Text18 to Text117, fill all four description
                    ' sets: DES, DESP, DESC and DESE.
                    .Fields("DES1").Value = Text18.Text
                    .Fields("DES2").Value = Text19.Text
                    .Fields("DES3").Value = Text110.Text
                    .Fields("DES4").Value = Text111.Text
                    .Fields("DES5").Value = Text112.Text
                    .Fields("DES6").Value = Text113.Text
                    .Fields("DES7").Value = Text114.Text
                    .Fields("DES8").Value = Text115.Text
                    .Fields("DES9").Value = Text116.Text
                    .Fields("DES10").Value = Text117.Text
                    .Fields("DESP1").Value = Text18.Text
                    .Fields("DESP2").Value = Text19.Text
                    .Fields("DESP3").Value = Text110.Text
                    .Fields("DESP4").Value = Text111.Text
                    .Fields("DESP5").Value = Text112.Text
                    .Fields("DESP6").Value = Text113.Text
                    .Fields("DESP7").Value = Text114.Text
                    .Fields("DESP8").Value = Text115.Text
                    .Fields("DESP9").Value = Text116.Text
                    .Fields("DESP10").Value = Text117.Text
                    .Fields("DESC1").Value = Text18.Text
                    .Fields("DESC2").Value = Text19.Text
                    .Fields("DESC3").Value = Text110.Text
                    .Fields("DESC4").Value = Text111.Text
                    .Fields("DESC5").Value = Text112.Text
                    .Fields("DESC6").Value = Text113.Text
                    .Fields("DESC7").Value = Text114.Text
                    .Fields("DESC8").Value = Text115.Text
                    .Fields("DESC9").Value = Text116.Text
                    .Fields("DESC10").Value = Text117.Text
                    .Fields("DESE1").Value = Text18.Text
                    .Fields("DESE2").Value = Text19.Text
                    .Fields("DESE3").Value = Text110.Text
                    .Fields("DESE4").Value = Text111.Text
                    .Fields("DESE5").Value = Text112.Text
                    .Fields("DESE6").Value = Text113.Text
                    .Fields("DESE7").Value = Text114.Text
                    .Fields("DESE8").Value = Text115.Text
                    .Fields("DESE9").Value = Text116.Text
                    .Fields("DESE10").Value = Text117.Text
                    .Update()
                End With
            End If
            ' Before a delete without a PI number, if this row's NMK is "L", the marker moves to
            ' the row before it, provided that row has NMK "Y". When the row is first, the BOF
            ' check steps back onto the first row. This happens only when more than one row
            ' exists.
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then Rs1.MoveNext()
                    End If
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
            End If
        End If
        ' The delete pass repositions on PKREC, deletes that row, and then walks every remaining
        ' row from the first. It renumbers ITMREC from 1 and rebuilds TTNW, TTGW, TTMEA, TTPKG and
        ' LASTPKG. For example, deleting row 2 of 3 renumbers the old row 3 as 2.
        If Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
            Rs1.Delete(AffectEnum.adAffectCurrent)
            Rs1.Update()
            Rs1.MoveFirst()
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            PKRECNO = 1
            Do Until Rs1.EOF = True
                ' Each renumbered row is saved as it is visited, so ITMREC stays a dense 1..n
                ' sequence that PKREC seeks depend on.
                Rs1.Fields("ITMREC").Value = PKRECNO
                Rs1.Update()
                If Rs1.Fields("TNW").Value <> 0 Then
                    TTNW = TTNW + Rs1.Fields("TNW").Value
                End If
                If Rs1.Fields("TGW").Value <> 0 Then
                    TTGW = TTGW + Rs1.Fields("TGW").Value
                End If
                If Rs1.Fields("TMEA").Value <> 0 Then
                    TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                End If
                ' A row with both carton numbers set adds PK2 - PK1 + 1 cartons. For example, 9 to
                ' 15 adds 7 cartons and sets LASTPKG to 15. CTN1 is rewritten to match, and the
                ' labels show the latest packed row's numbers.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1)
                    LASTPKG = Rs1.Fields("PK2").Value
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                    Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                    Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                    Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Else
                    ' A single-carton row adds 1 carton. Rows whose PK1 is 0 add nothing and leave
                    ' LASTPKG and the labels unchanged.
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + (1)
                        Rs1.Fields("CTN1").Value = 1
                        LASTPKG = Rs1.Fields("PK1").Value
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    End If
                End If
                PKRECNO = PKRECNO + 1
                Rs1.MoveNext()
            Loop
            ' The user is told the item has been deleted.
            MsgBox("此項已經被刪除了 !!!")
        End If
        ' The edit controls are hidden, and BeginShow is set back to "N" before the list is shown
        ' again.
        Call ControlHide()
        Call ControlHide2()
        BeginShow = "N"
        ' If rows remain, PkItemChoose redisplays them. Otherwise the user is told the packing
        ' list is now empty, the recordsets and connection are closed, this form closes, and
        ' EXPALL is shown.
        If Rs1.RecordCount > 0 Then
            Call PkItemChoose()
        Else
            MsgBox("此張裝箱單已經沒有資料了 !")
            Call CloseRsConn()
            Me.Close()
            My.Forms.EXPALL.Show()
        End If
    End Sub
End Class
