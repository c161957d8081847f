' Adds one packing-list line to Rs1 from the carton, quantity, weight and measurement boxes,
' filled with the details of the source item found in Rs5, and then credits the packed quantity
' back to that item. The source item is looked up by RECN and copied into the Text1147 to Text172
' display boxes. The new Rs1 row is then built from those boxes, so they must be filled before the
' row is written. Along the way the method adds to running totals kept outside it (TTPKG, TTGW,
' TTMEA, LASTPKG, PKITMQTY). Rs5 is then sought again and its per-packing-number slots and TSHQTY
' are updated.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports System.Math
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.PkFromPi

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Para, Para2 and TXT1SHOW at entry, so the mode tests below are decided by these values
    ''' and not by the caller. Expects RECN, ExpTableStru.PKNO and NowIndexRs5 to be set before the
    ''' call.
    ''' </summary>
    Sub Pk2orMoreTo1pkg()
        Para = "PKAD"
        Para2 = "AD"
        TXT1SHOW = "1"
        Dim QQ, QQQ As Integer
        For QQ = 1 To 1
            For QQQ = 0 To 5
                ' The names "Text1" & QQQ address Text10 to Text15 inside PanelRs1Pk. Blank or
                ' non-numeric entries become 0, and numbers are rewritten in CDbl form. The
                ' string-to-number comparisons and arithmetic below depend on this cleanup.
                If Trim(PanelRs1Pk.Controls("Text1" & QQQ).Text) = "" Or Not IsNumeric(PanelRs1Pk.Controls("Text1" & QQQ).Text) Then
                    PanelRs1Pk.Controls("Text1" & QQQ).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & QQQ).Text = CDbl(PanelRs1Pk.Controls("Text1" & QQQ).Text)
                End If
            Next
        Next

        If Para2 = "AD" Then
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                ' QTYCHK is the quantity this entry packs, and it is credited to the source item
                ' further down. Cartons 5 to 8 with 12 per carton give (8 - 5 + 1) * 12 = 48. With
                ' no start or end carton it is the per-carton quantity alone.
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
            End If
        End If
        ' Requery drops the current position, so Rs5 is sought again after it. With the ITMREC
        ' index the key is RECN alone. With the FCTY index it is the pair (ExpTableStru.MFA,
        ' RECN).
        If (NowIndexRs5 = "ITMREC") Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, SeekEnum.adSeekFirstEQ)
        End If
        ' Text1147 keeps the source ITMREC, which is written to the new row's RCN field later.
        ' This links the packing line to its item.
        Text1147.Text = Rs5("ITMREC").Value
        ' A null CSREC falls back to the item's own ITMREC.
        If IsDBNull(Rs5("CSREC").Value) Then
            Text118.Text = Rs5("ITMREC").Value
        Else
            Text118.Text = Rs5("CSREC").Value
        End If
        ' NBR, OURNBR, the DES/DESP/DESC/DESE columns and UNIT are read without a null check, so
        ' they are expected to hold values.
        Text119.Text = Rs5("NBR").Value
        Text120.Text = Rs5("OURNBR").Value
        If IsDBNull(Rs5("PINBR").Value) Then
            Text121.Text = ""
        Else
            Text121.Text = Rs5("PINBR").Value
        End If
        If IsDBNull(Rs5("FCTYNBR").Value) Then
            Text122.Text = ""
        Else
            Text122.Text = Rs5("FCTYNBR").Value
        End If
        ' Text123, Text124, Text128 and Text171 are cleared and are not copied into Rs1 later.
        Text123.Text = ""
        Text124.Text = ""
        If IsDBNull(Rs5("BRAND").Value) Then
            Text125.Text = ""
        Else
            Text125.Text = Rs5("BRAND").Value
        End If
        If IsDBNull(Rs5("MODELA").Value) Then
            Text126.Text = ""
        Else
            Text126.Text = Rs5("MODELA").Value
        End If
        If IsDBNull(Rs5("MODELB").Value) Then
            Text127.Text = ""
        Else
            Text127.Text = Rs5("MODELB").Value
        End If
        Text128.Text = ""
        If IsDBNull(Rs5("YEA").Value) Then
            Text129.Text = ""
        Else
            Text129.Text = Rs5("YEA").Value
        End If

        Text130.Text = Rs5("DES1").Value
        Text131.Text = Rs5("DES2").Value
        Text132.Text = Rs5("DES3").Value
        Text133.Text = Rs5("DES4").Value
        Text134.Text = Rs5("DES5").Value
        Text135.Text = Rs5("DES6").Value
        Text136.Text = Rs5("DES7").Value
        Text137.Text = Rs5("DES8").Value
        Text138.Text = Rs5("DES9").Value
        Text139.Text = Rs5("DES10").Value

        Text140.Text = Rs5("DESP1").Value
        Text141.Text = Rs5("DESP2").Value
        Text142.Text = Rs5("DESP3").Value
        Text143.Text = Rs5("DESP4").Value
        Text144.Text = Rs5("DESP5").Value
        Text145.Text = Rs5("DESP6").Value
        Text146.Text = Rs5("DESP7").Value
        Text147.Text = Rs5("DESP8").Value
        Text148.Text = Rs5("DESP9").Value
        Text149.Text = Rs5("DESP10").Value

        Text150.Text = Rs5("DESC1").Value
        Text151.Text = Rs5("DESC2").Value
        Text152.Text = Rs5("DESC3").Value
        Text153.Text = Rs5("DESC4").Value
        Text154.Text = Rs5("DESC5").Value
        Text155.Text = Rs5("DESC6").Value
        Text156.Text = Rs5("DESC7").Value
        Text157.Text = Rs5("DESC8").Value
        Text158.Text = Rs5("DESC9").Value
        Text159.Text = Rs5("DESC10").Value

        Text160.Text = Rs5("DESE1").Value
        Text161.Text = Rs5("DESE2").Value
        Text162.Text = Rs5("DESE3").Value
        Text163.Text = Rs5("DESE4").Value
        Text164.Text = Rs5("DESE5").Value
        Text165.Text = Rs5("DESE6").Value
        Text166.Text = Rs5("DESE7").Value
        Text167.Text = Rs5("DESE8").Value
        Text168.Text = Rs5("DESE9").Value
        Text169.Text = Rs5("DESE10").Value

        Text170.Text = Rs5("UNIT").Value
        Text171.Text = ""
        If Not IsDBNull(Rs5("FCTY").Value) Then
            Text172.Text = Rs5("FCTY").Value
        Else
            Text172.Text = ""
        End If
        ' QUP is kept in ExpTableStru.MQUP and written to the new row's QUP field.
        ExpTableStru.MQUP = Rs5("QUP").Value
        ' Both branches apply the same cleanup to Text10 to Text15. IPK1 takes the start carton
        ' only when Text10 is not blank.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
        Else
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
        End If

        If TXT1SHOW = "1" Then
            ' Insert mode opens a gap after PKREC by walking from the last row backwards and
            ' adding 1 to each larger ITMREC. With PKREC = 3 and rows 1 to 5, row 5 becomes 6, row
            ' 4 becomes 5, and the loop stops at row 3. Row PKREC + 1 is then free for the new
            ' line.
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                While Rs1.Fields("ITMREC").Value > PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                End While

            End If

            ' Every field of the new row is preset, so no column is left null. Type 202 is ADO's
            ' adVarWChar and gets an empty string; every other type gets 0.
            Rs1.AddNew()
            For D As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(D).Type = 202 Then
                    Rs1.Fields(D).Value = ""
                Else
                    Rs1.Fields(D).Value = 0
                End If
            Next
            ' A start carton gives PK1 and the "NO." prefix. LASTPKG becomes the end carton when
            ' one is given, otherwise the start carton.
            If Text10.Text <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
                If Text11.Text = 0 Then
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text10.Text)
                    End If

                Else
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text) '加上坎數目
                    End If

                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If

            ' An end carton turns the line into a range "start - end @". If no start was entered,
            ' the start is set to the end, both in the row and in Text10. The range math below
            ' then counts one carton.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    Text10.Text = Text11.Text
                End If

                ' Q, CTN1 and PKITMQTY come from the same count. Cartons 5 to 8 at 12 each give
                ' CTN1 = 4, Q = 48 and PKITMQTY = 48, and TTPKG grows by 4.
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                PKITMQTY = (Text11.Text - Text10.Text + 1) * Text12.Text '每件數量

                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                TTPKG += Text11.Text - Text10.Text + 1
            Else
                ' Without an end carton, Q is the per-carton quantity. CTN1 is 1 and TTPKG grows
                ' by 1 only when a start carton was entered. Otherwise CTN1 keeps its preset 0.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG += 1
                End If
                PKITMQTY = Text12.Text
            End If
            ' The first checked option in the order 7, 5, 6, 8, 0, 1, 2, 3, 4 sets the CTN code.
            ' Options 7 and 8 also set PKTYPE to "M" or "P". Options 5 and 6 leave PKTYPE at the
            ' value set earlier. If none is checked, CTN keeps its preset value.
            If OptItem7.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M7"
            Else
                If OptItem5.Checked = True Then
                    Rs1.Fields("CTN").Value = "4M5"
                Else
                    If OptItem6.Checked = True Then
                        Rs1.Fields("CTN").Value = "4M6"
                    Else
                        If OptItem8.Checked = True Then
                            Rs1.Fields("PKTYPE").Value = "P"
                            ' Under option 8 the code depends on MORE: "5PM" when MORE is "Y",
                            ' else "5P".
                            If MORE = "Y" Then
                                Rs1.Fields("CTN").Value = "5PM"
                            Else
                                Rs1.Fields("CTN").Value = "5P"
                            End If
                        Else
                            If OptItem0.Checked = True Then
                                Rs1.Fields("PKTYPE").Value = ""
                                Rs1.Fields("CTN").Value = "1O0"
                            Else
                                If OptItem1.Checked = True Then
                                    Rs1.Fields("PKTYPE").Value = ""
                                    Rs1.Fields("CTN").Value = "2O1"
                                Else
                                    If OptItem2.Checked = True Then
                                        Rs1.Fields("PKTYPE").Value = ""
                                        Rs1.Fields("CTN").Value = "2O2"
                                    Else
                                        If OptItem3.Checked = True Then
                                            Rs1.Fields("PKTYPE").Value = ""
                                            Rs1.Fields("CTN").Value = "2O3"
                                        Else
                                            If OptItem4.Checked = True Then
                                                Rs1.Fields("PKTYPE").Value = ""
                                                Rs1.Fields("CTN").Value = "3O4"
                                            Else
                                                Rs1.Fields("PKTYPE").Value = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' The net weight per carton goes to NW, and TNW is that weight times the number of
            ' cartons. TNW is not added to any running total.
            If Text13.Text <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            ' The gross weight follows the same rule as net weight and is also added to TTGW.
            ' Cartons 5 to 8 at 10.5 give TGW = 42, and TTGW grows by 42.
            If Text14.Text <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    TTGW += (Text11.Text - Text10.Text + 1) * Text14.Text
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW += CDbl(Text14.Text)
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            ' The measurement is rounded per carton before it is multiplied. It is rounded to 4
            ' places when ExpTableStru.FRTCAC is "2", else to 2 places. For 0.123456 over 4
            ' cartons, MEA and TMEA are 0.1235 and 0.494 in the first case and 0.12 and 0.48 in
            ' the second. TTMEA grows by the same TMEA.
            If Text15.Text <> 0 Then
                '2015-5-13 modify for CFT2
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Round(CDbl(Text15.Text), 4)
                        TTMEA += (Text11.Text - Text10.Text + 1) * Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 4)
                        TTMEA += Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    '2015-4-28 modify for CFT2
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Round(CDbl(Text15.Text), 2)
                        TTMEA += (Text11.Text - Text10.Text + 1) * Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 2)
                        TTMEA += Round(CDbl(Text15.Text), 2)
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            ' PkTailChr keeps the raw tail text even when it is blank.
            PkTailChr = Text16.Text
            '2015-4-1 modify
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If

            ' The item details written here come from the display boxes filled from Rs5 above, not
            ' from Rs5 directly.
            Rs1.Fields("RCN").Value = Text1147.Text
            Rs1.Fields("CSREC").Value = Text118.Text
            Rs1.Fields("NBR").Value = Text119.Text
            Rs1.Fields("OURNBR").Value = Text120.Text
            Rs1.Fields("PINBR").Value = Text121.Text
            Rs1.Fields("FCTYNBR").Value = Text122.Text
            Rs1.Fields("BRAND").Value = Text125.Text
            Rs1.Fields("MODELA").Value = Text126.Text
            Rs1.Fields("MODELB").Value = Text127.Text
            Rs1.Fields("YEA").Value = Text129.Text
            Rs1.Fields("DES1").Value = Text130.Text
            Rs1.Fields("DES2").Value = Text131.Text
            Rs1.Fields("DES3").Value = Text132.Text
            Rs1.Fields("DES4").Value = Text133.Text
            Rs1.Fields("DES5").Value = Text134.Text
            Rs1.Fields("DES6").Value = Text135.Text
            Rs1.Fields("DES7").Value = Text136.Text
            Rs1.Fields("DES8").Value = Text137.Text
            Rs1.Fields("DES9").Value = Text138.Text
            Rs1.Fields("DES10").Value = Text139.Text

            Rs1.Fields("DESP1").Value = Text140.Text
            Rs1.Fields("DESP2").Value = Text141.Text
            Rs1.Fields("DESP3").Value = Text142.Text
            Rs1.Fields("DESP4").Value = Text143.Text
            Rs1.Fields("DESP5").Value = Text144.Text
            Rs1.Fields("DESP6").Value = Text145.Text
            Rs1.Fields("DESP7").Value = Text146.Text
            Rs1.Fields("DESP8").Value = Text147.Text
            Rs1.Fields("DESP9").Value = Text148.Text
            Rs1.Fields("DESP10").Value = Text149.Text

            Rs1.Fields("DESC1").Value = Text150.Text
            Rs1.Fields("DESC2").Value = Text151.Text
            Rs1.Fields("DESC3").Value = Text152.Text
            Rs1.Fields("DESC4").Value = Text153.Text
            Rs1.Fields("DESC5").Value = Text154.Text
            Rs1.Fields("DESC6").Value = Text155.Text
            Rs1.Fields("DESC7").Value = Text156.Text
            Rs1.Fields("DESC8").Value = Text157.Text
            Rs1.Fields("DESC9").Value = Text158.Text
            Rs1.Fields("DESC10").Value = Text159.Text

            Rs1.Fields("DESE1").Value = Text160.Text
            Rs1.Fields("DESE2").Value = Text161.Text
            Rs1.Fields("DESE3").Value = Text162.Text
            Rs1.Fields("DESE4").Value = Text163.Text
            Rs1.Fields("DESE5").Value = Text164.Text
            Rs1.Fields("DESE6").Value = Text165.Text
            Rs1.Fields("DESE7").Value = Text166.Text
            Rs1.Fields("DESE8").Value = Text167.Text
            Rs1.Fields("DESE9").Value = Text168.Text
            Rs1.Fields("DESE10").Value = Text169.Text

            Rs1.Fields("QUP").Value = ExpTableStru.MQUP
            Rs1.Fields("UNIT").Value = Text170.Text

            '2015-3-30 modify
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE '2014-12-31 modify

            Rs1.Fields("SHMK").Value = "D"
            ' Add mode numbers the row from Rs1.RecordCount + 1. The other branch uses PKREC + 1,
            ' the gap opened by the insert shift. CTNIDX always gets the same number as ITMREC.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea
            ' The Rs1 row is saved here. Only after this does the source item get its quantity.
            Rs1.Update()
            ' In insert mode PKREC moves forward, so a following insert lands after this row.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            ' Rs5 is requeried and sought again with the same key as above, so that the quantity
            ' update lands on the same source item.
            If (NowIndexRs5 = "ITMREC") Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, SeekEnum.adSeekFirstEQ)
            End If

            VOTP1 = "N"
            ' PK01 to PK10 hold packing numbers, and BQ01 to BQ10 hold the quantity packed under
            ' each. A slot that matches PKNO gets QTYCHK added. Otherwise the first empty slot
            ' reached before any match is claimed. Setting TR to 11 ends the loop after either
            ' case. Example: with PK01 = "A", PK02 = "B" and PK03 empty, PKNO "B" adds 48 to BQ02,
            ' while PKNO "C" fills PK03 and sets BQ03 to 48.
            For TR As Integer = 1 To 10
                OTEXPN = "PK" & Format(TR, "00")
                BB = "BQ" & Format(TR, "00")
                ' A matching slot placed after an empty one is not reached, because the empty slot
                ' is claimed first. When all ten slots hold other numbers, nothing is credited.
                If Not (IsDBNull(Rs5.Fields(OTEXPN).Value)) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        TR = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        TR = 11
                    End If
                End If
            Next
            ' The slot change is saved first. TSHQTY is then summed from the ten BQ slots, and a
            ' second Update saves it together with the cleared MEMK and BQ18 to BQ20.
            Rs5.Update()
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Fields("MEMK").Value = ""
            '2015-3-9 modify
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is reset, so a later call cannot credit the same quantity twice.
            QTYCHK = 0

            TEMPI = "N"

            '2015-4-28 modify for CFT2
            If NETORSIN = "NET1" Or NETORSIN = "SIN" Then
            Else
            End If
        Else

        End If
    End Sub

End Class
