' Adds one packing-list row to Rs1. The row combines the item record in Rs5 that RECN selects with
' the carton numbers, quantities, weights and measure typed on the form, and the shipped quantity
' is then posted back onto that Rs5 record. TXT1SHOW picks the path: "1" writes a full item row
' with quantities and a packing type, and any other value writes a description-only row from
' Text18–Text117, or only flags an existing row when those boxes are blank. Para and Para2 choose
' between appending at the end of Rs1 and inserting after PKREC, in which case later rows are
' renumbered first. Running totals TTPKG, LASTPKG, TTGW and TTMEA are form state carried across
' calls, and afterwards the code may call Text1ReShow, PiNbrChs or PkItemChoose, chosen by the
' option buttons and mode flags.
Imports ADODB

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

#Region ""
    ''' <summary>
    ''' Expects RECN to hold the ITMREC of an existing Rs5 row, QTYCHK to hold the quantity being
    ''' packed, and Text10–Text15 to hold numbers or blanks; PKREC must hold the row number to
    ''' insert after when Para2 is "IN".
    ''' </summary>
    Sub PkItemAdd()
        ' Offset added to PKREC when numbering an inserted description row; it starts at 1 so the
        ' first row takes the slot just after PKREC.
        Dim PkiAD As Integer = 1
        Dim cI, K As Integer
        ' Requery refreshes Rs5 before the lookup, and Index must be set before Seek because Seek
        ' searches on the current index.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' Text1147 keeps the source item's record number; it is written later into Rs1!RCN to link
        ' the packing row back to the Rs5 item.
        Text1147.Text = Rs5!Itmrec
        ' When CSREC is null the item's own Itmrec is used in its place, so Text118 is never left
        ' empty.
        If IsDBNull(Rs5!CSREC) Then
            Text118.Text = Rs5!Itmrec
        Else
            Text118.Text = Rs5!CSREC
        End If
        Text119.Text = Rs5!NBR
        Text120.Text = Rs5!Ournbr
        ' Nullable columns are turned into empty strings here because assigning DBNull to a
        ' TextBox.Text fails.
        If IsDBNull(Rs5!pinbr) Then
            Text121.Text = ""
        Else
            Text121.Text = Rs5!pinbr
        End If
        If IsDBNull(Rs5!FCTYNBR) Then
            Text122.Text = ""
        Else
            Text122.Text = Rs5!FctyNbr
        End If
        ' Text123, Text124 and Text128 are not loaded from Rs5; they are cleared so values from a
        ' previous item do not linger.
        Text123.Text = ""
        Text124.Text = ""
        If IsDBNull(Rs5!BRAND) Then
            Text125.Text = ""
        Else
            Text125.Text = Rs5!BRAND
        End If
        If IsDBNull(Rs5!MODELA) Then
            Text126.Text = ""
        Else
            Text126.Text = Rs5!MODELA
        End If
        If IsDBNull(Rs5!MODELB) Then
            Text127.Text = ""
        Else
            Text127.Text = Rs5!MODELB
        End If
        Text128.Text = ""
        If IsDBNull(Rs5!yea) Then
            Text129.Text = ""
        Else
            Text129.Text = Rs5!yea
        End If
        ' The forty description columns are assigned with no null check, so every one of them must
        ' be non-null in the Rs5 row.
        Text130.Text = Rs5!DES1
        Text131.Text = Rs5!DES2
        Text132.Text = Rs5!DES3
        Text133.Text = Rs5!DES4
        Text134.Text = Rs5!DES5
        Text135.Text = Rs5!DES6
        Text136.Text = Rs5!DES7
        Text137.Text = Rs5!DES8
        Text138.Text = Rs5!DES9
        Text139.Text = Rs5!DES10
        Text140.Text = Rs5!DESP1
        Text141.Text = Rs5!DESP2
        Text142.Text = Rs5!DESP3
        Text143.Text = Rs5!DESP4
        Text144.Text = Rs5!DESP5
        Text145.Text = Rs5!DESP6
        Text146.Text = Rs5!DESP7
        Text147.Text = Rs5!DESP8
        Text148.Text = Rs5!DESP9
        Text149.Text = Rs5!DESP10
        Text150.Text = Rs5!DESC1
        Text151.Text = Rs5!DESC2
        Text152.Text = Rs5!DESC3
        Text153.Text = Rs5!DESC4
        Text154.Text = Rs5!DESC5
        Text155.Text = Rs5!DESC6
        Text156.Text = Rs5!DESC7
        Text157.Text = Rs5!DESC8
        Text158.Text = Rs5!DESC9
        Text159.Text = Rs5!DESC10
        Text160.Text = Rs5!DESE1
        Text161.Text = Rs5!DESE2
        Text162.Text = Rs5!DESE3
        Text163.Text = Rs5!DESE4
        Text164.Text = Rs5!DESE5
        Text165.Text = Rs5!DESE6
        Text166.Text = Rs5!DESE7
        Text167.Text = Rs5!DESE8
        Text168.Text = Rs5!DESE9
        Text169.Text = Rs5!DESE10
        Text170.Text = Rs5!UNIT
        Text171.Text = ""
        If Not IsDBNull(Rs5!FCTY) Then
            Text172.Text = Rs5!FCTY
        Else
            Text172.Text = ""
        End If
        ' The unit price is held in ExpTableStru.MQUP rather than a text box and is copied into
        ' Rs1!Qup when the row is written.
        ExpTableStru.MQUP = Rs5!QUP
        ' Both branches apply the same normalisation: a blank box becomes 0 and anything else is
        ' round-tripped through CDbl, so the later "<> 0" tests and arithmetic on Text10–Text15
        ' always see numeric text. IPK1 is updated only when Text10 was not blank.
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
        ' Item-row path: a full packing row carrying the item's identity, quantity, weights and
        ' measure.
        If TXT1SHOW = "1" Then
            ' Inserting after PKREC opens a gap by walking backward from the last row and adding 1
            ' to each ITMREC above PKREC. Example: with rows 1–6 and PKREC 3, rows 6, 5 and 4
            ' become 7, 6 and 5, and row 4 is left free. Working from the end keeps each number
            ' unique during the shift. Only Itmrec is moved in this path, not Ctnidx.
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do While Rs1!Itmrec > PKREC
                    Rs1!Itmrec = Rs1!Itmrec + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If
            ' Every field of the new row is pre-filled so none is left null: ADO type 202
            ' (adVarWChar, Unicode text) gets "" and any other type gets 0.
            Rs1.AddNew()
            For cI = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(cI).Type = 202 Then
                    Rs1.Fields(cI).Value = ""
                Else
                    Rs1.Fields(cI).Value = 0
                End If
            Next
            ' Text10 is the first carton number; a non-zero value marks the row as numbered, with
            ' S1 "NO." as the prefix.
            If Text10.Text <> 0 Then
                Rs1!PK1 = Text10.Text
                Rs1!S1 = "NO."
                ' With no end carton the row is a single carton, so the last package number
                ' becomes Text10. In insert mode LASTPKG is left as it was, because an inserted
                ' carton is not at the end of the list.
                If Text11.Text = 0 Then
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text10.Text)
                    End If
                    ' The labels show LASTPKG / TTPKG and the item's numbers read back from the
                    ' new row; Label1104 and Label1105 both show PINbr.
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1!NBR
                    Label1102.Text = "公司編號: " & Rs1!OurNbr
                    Label1103.Text = "工廠編號: " & Rs1!FctyNbr
                    Label1104.Text = "客戶編號: " & Rs1!PINbr
                    Label1105.Text = "客戶編號: " & Rs1!PINbr
                Else
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text)
                    End If
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1!NBR
                    Label1102.Text = "公司編號: " & Rs1!OurNbr
                    Label1103.Text = "工廠編號: " & Rs1!FctyNbr
                    Label1104.Text = "客戶編號: " & Rs1!PINbr
                    Label1105.Text = "客戶編號: " & Rs1!PINbr
                End If
                Rs1!PKTYPE = ""
            Else
                Rs1!PK1 = 0
                Rs1!S1 = ""
            End If
            ' A non-zero Text11 makes the row a carton range from Text10 to Text11. If Text10 is
            ' 0, PK1 is set to the end carton, but the count below still subtracts Text10.
            If Text11.Text <> 0 Then
                Rs1!PK2 = Text11.Text
                Rs1!S2 = "-"
                Rs1!A1 = "@"
                If Text10.Text = 0 Then
                    Rs1!PK1 = Text11.Text
                End If
                ' The carton count is end − start + 1, and the quantity is that count times the
                ' per-carton quantity in Text12. Example: cartons 5–8 with 12 per carton give CTN1
                ' = 4 and Q = 48.
                Rs1!Q = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text12.Text
                Rs1!CTN1 = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text12.Text
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                ' TTPKG grows by the number of cartons in this range, so it stays the total carton
                ' count across all rows added.
                TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Label1101.Text = "原廠編號: " & Rs1!NBR
                Label1102.Text = "公司編號: " & Rs1!OurNbr
                Label1103.Text = "工廠編號: " & Rs1!FctyNbr
                Label1104.Text = "客戶編號: " & Rs1!PINbr
                Label1105.Text = "客戶編號: " & Rs1!PINbr
            Else
                ' Single-carton or unnumbered row: Q is the per-carton quantity. CTN1 and TTPKG
                ' count one carton only when a carton number was given.
                Rs1!PK2 = 0
                Rs1!S2 = ""
                Rs1!A1 = ""
                Rs1!Q = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1!CTN1 = 1
                    TTPKG += 1
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                End If
                PKITMQTY = Text12.Text
            End If
            ' The packing option buttons are tested in the order 7, 5, 6, 8, 0, 1, 2, 3, 4, and
            ' the first checked one sets PKTYPE and the Ctn code. Option 8 gets "5PM" instead of
            ' "5P" when MORE is "Y". If none is checked, PKTYPE is "" and Ctn keeps the 0 written
            ' by the initialisation loop.
            If OptItem7.Checked = True Then
                Rs1!PKTYPE = "M"
                Rs1!Ctn = "4M7"
            Else
                If OptItem5.Checked = True Then
                    Rs1!PKTYPE = "M"
                    Rs1!Ctn = "4M5"
                Else
                    If OptItem6.Checked = True Then
                        Rs1!PKTYPE = "M"
                        Rs1!Ctn = "4M6"
                    Else
                        If OptItem8.Checked = True Then
                            Rs1!PKTYPE = "P"
                            If MORE = "Y" Then
                                Rs1!Ctn = "5PM"
                            Else
                                Rs1!Ctn = "5P"
                            End If
                        Else
                            If OptItem0.Checked = True Then
                                Rs1!PKTYPE = ""
                                Rs1!Ctn = "1O0"
                            Else
                                If OptItem1.Checked = True Then
                                    Rs1!PKTYPE = ""
                                    Rs1!Ctn = "2O1"
                                Else
                                    If OptItem2.Checked = True Then
                                        Rs1!PKTYPE = ""
                                        Rs1!Ctn = "2O2"
                                    Else
                                        If OptItem3.Checked = True Then
                                            Rs1!PKTYPE = ""
                                            Rs1!Ctn = "2O3"
                                        Else
                                            If OptItem4.Checked = True Then
                                                Rs1!PKTYPE = ""
                                                Rs1!Ctn = "3O4"
                                            Else
                                                Rs1!PKTYPE = ""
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
                Rs1!SQ = Text12.Text
            Else
                Rs1!SQ = 0
            End If
            ' Net weight is per carton, and TNW multiplies it by the carton count. Example: 2.5
            ' over cartons 1–4 gives TNW 10. A single carton gives TNW = NW.
            If Text13.Text <> 0 Then
                Rs1!NW = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1!TNW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text13.Text
                Else
                    Rs1!TNW = Text13.Text
                End If
            Else
                Rs1!NW = 0
                Rs1!TNW = 0
            End If
            ' Gross weight follows the same rule as net weight, and the row's TGW is also added
            ' into the running total TTGW.
            If Text14.Text <> 0 Then
                Rs1!GW = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1!TGW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text14.Text
                    TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text14.Text
                Else
                    Rs1!TGW = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If
            Else
                Rs1!GW = 0
                Rs1!TGW = 0
            End If
            ' The measure is rounded to 4 decimals when ExpTableStru.FRTCAC is "2", and to 2
            ' decimals otherwise. Example: 0.05678 over 3 cartons gives MEA 0.0568 and TMEA 0.1704
            ' in the first case, or MEA 0.06 and TMEA 0.18 in the second. TTMEA accumulates TMEA.
            If Text15.Text <> 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1!MEA = Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1!TMEA = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1!MEA = Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1!TMEA = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If
                End If
            Else
                Rs1!MEA = 0
                Rs1!TMEA = 0
            End If
            If Trim(Text16.Text) <> "" Then
                Rs1!PKTL = Text16.Text
            Else
                Rs1!PKTL = ""
            End If
            ' PkTailChr keeps the tail text for the next entry even when it is blank.
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT", and only when Text17 is not blank;
            ' otherwise the initialised value stays.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1!HSCODE = Text17.Text
                End If
            End If
            ' The item fields loaded from Rs5 at the top are copied from their text boxes into the
            ' new row.
            Rs1!RCN = Text1147.Text
            Rs1!CSREC = Text118.Text
            Rs1!NBR = Text119.Text
            Rs1!Ournbr = Text120.Text
            Rs1!pinbr = Text121.Text
            Rs1!FCTYNBR = Text122.Text
            Rs1!BRAND = Text125.Text
            Rs1!MODELA = Text126.Text
            Rs1!MODELB = Text127.Text
            Rs1!Yea = Text129.Text
            Rs1!DES1 = Text130.Text
            Rs1!DES2 = Text131.Text
            Rs1!DES3 = Text132.Text
            Rs1!DES4 = Text133.Text
            Rs1!DES5 = Text134.Text
            Rs1!DES6 = Text135.Text
            Rs1!DES7 = Text136.Text
            Rs1!DES8 = Text137.Text
            Rs1!DES9 = Text138.Text
            Rs1!DES10 = Text139.Text
            Rs1!DESP1 = Text140.Text
            Rs1!DESP2 = Text141.Text
            Rs1!DESP3 = Text142.Text
            Rs1!DESP4 = Text143.Text
            Rs1!DESP5 = Text144.Text
            Rs1!DESP6 = Text145.Text
            Rs1!DESP7 = Text146.Text
            Rs1!DESP8 = Text147.Text
            Rs1!DESP9 = Text148.Text
            Rs1!DESP10 = Text149.Text
            Rs1!DESC1 = Text150.Text
            Rs1!DESC2 = Text151.Text
            Rs1!DESC3 = Text152.Text
            Rs1!DESC4 = Text153.Text
            Rs1!DESC5 = Text154.Text
            Rs1!DESC6 = Text155.Text
            Rs1!DESC7 = Text156.Text
            Rs1!DESC8 = Text157.Text
            Rs1!DESC9 = Text158.Text
            Rs1!DESC10 = Text159.Text
            Rs1!DESE1 = Text160.Text
            Rs1!DESE2 = Text161.Text
            Rs1!DESE3 = Text162.Text
            Rs1!DESE4 = Text163.Text
            Rs1!DESE5 = Text164.Text
            Rs1!DESE6 = Text165.Text
            Rs1!DESE7 = Text166.Text
            Rs1!DESE8 = Text167.Text
            Rs1!DESE9 = Text168.Text
            Rs1!DESE10 = Text169.Text
            Rs1!Qup = ExpTableStru.MQUP
            Rs1!UNIT = Text170.Text
            Rs1!PIODNB = ExpTableStru.PINO
            Rs1!FCTY = Text172.Text
            Rs1!Otr5 = DEPTCODE
            ' SHMK records whether the row was packed under the factory option ("D") or not ("A");
            ' the same choice decides which Rs5 quantity columns are increased below.
            If OptFcty.Checked = True Then
                Rs1!SHMK = "D"
            Else
                Rs1!SHMK = "A"
            End If
            ' When appending (Para "PKAD" or Para2 "AD"), ITMREC and CTNIDX are derived from
            ' Rs1.RecordCount. Otherwise the row takes PKREC + 1, the number freed by the shift
            ' loop above.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1!Itmrec = Rs1.RecordCount + 1
                Rs1!Ctnidx = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            ' CFTCBM comes from MainItemMea, which this method does not compute.
            Rs1.Fields("CFTCBM").Value = MainItemMea
            Rs1.Update()
            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
            Label1101.Text = "原廠編號: " & Rs1!NBR
            Label1102.Text = "公司編號: " & Rs1!OurNbr
            Label1103.Text = "工廠編號: " & Rs1!FctyNbr
            Label1104.Text = "客戶編號: " & Rs1!PINbr
            Label1105.Text = "客戶編號: " & Rs1!PINbr
            ' After an insert in "PKAM" mode PKREC moves on by one, so the next inserted row lands
            ' after this one rather than before it.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If
            ' Rs5 is requeried and sought again before its quantities are changed, so the update
            ' works on current data.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
            ' QTYCHK is added to PSHQTY in every case; when the factory option is not checked it
            ' is also added to PARQTY and TARQTY.
            If OptFcty.Checked = True Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
            Else
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
                Rs5.Fields("PARQTY").Value = Rs5.Fields("PARQTY").Value + QTYCHK
                Rs5.Fields("TARQTY").Value = Rs5.Fields("TARQTY").Value + QTYCHK
            End If
            ' DoStdPkgToPiFcty runs only when PK1, NW, GW, MEA and SQ are all non-zero and PIODNB
            ' is not blank. For CaseType STA, STB and STM this happens automatically; for other
            ' types OptStdPk must also be checked.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Rs1!PK1 <> 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 And Rs1!SQ <> 0 And Trim(CStr(Rs1!PIODNB)) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If OptStdPk.Checked = True Then
                    If Rs1!PK1 <> 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 And Rs1!SQ <> 0 And Trim(CStr(Rs1!PIODNB)) <> "" Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If
            ' The Rs5 slots PK01–PK15 pair with quantity columns BQ01–BQ15. Slots are scanned in
            ' order, and the first one that either holds ExpTableStru.PKNO or is blank ends the
            ' scan. A match adds QTYCHK to its BQ column, and a blank slot is claimed with PKNO
            ' and QTYCHK. If all 15 slots hold other values, nothing is posted.
            VOTP1 = "N"
            For K = 1 To 15
                OTEXPN = "PK" & Format(K, "00")
                BB = "BQ" & Format(K, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN)) And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        ' Setting K to 16 ends the For loop early, because Next moves K past its
                        ' limit of 15.
                        K = 16
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        K = 16
                    End If
                End If
            Next
            Rs5.Update()
            ' TSHQTY is recomputed as the sum of all fifteen BQ columns, so it reflects the slot
            ' just updated; the result is saved by the second Update.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value +
                                         Rs5.Fields("BQ02").Value +
                                         Rs5.Fields("BQ03").Value +
                                         Rs5.Fields("BQ04").Value +
                                         Rs5.Fields("BQ05").Value +
                                         Rs5.Fields("BQ06").Value +
                                         Rs5.Fields("BQ07").Value +
                                         Rs5.Fields("BQ08").Value +
                                         Rs5.Fields("BQ09").Value +
                                         Rs5.Fields("BQ10").Value +
                                         Rs5.Fields("BQ11").Value +
                                         Rs5.Fields("BQ12").Value +
                                         Rs5.Fields("BQ13").Value +
                                         Rs5.Fields("BQ14").Value +
                                         Rs5.Fields("BQ15").Value
            Rs5.Update()
            ' QTYCHK is cleared after posting so the same quantity cannot be added to Rs5 twice.
            QTYCHK = 0
            TEMPI = "N"
            ' PkItemTrn counts rows added while ExpBrarorexA.TutorStatus is "Y" or "X".
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                PkItemTrn = PkItemTrn + 1
            End If
            ' Choosing what comes next: options 7 and 8 may return to Text1ReShow, depending on
            ' Opt7True, Opt8True and MORE. Otherwise insert mode goes to PkItemChoose and append
            ' mode goes to PiNbrChs.
            If OptItem7.Checked = True Or OptItem8.Checked = True Then
                If Opt7True = "Y" Then
                    Text1ReShow()
                Else
                    If Opt8True = "Y" And MORE = "N" Then
                        Text1ReShow()
                    Else
                        If MORE = "Y" And Opt8True = "Y" Then
                            PiNbrChs()
                        Else
                            If Para2 = "IN" Then
                                PkItemChoose()
                            Else
                                PiNbrChs()
                            End If
                        End If
                    End If
                End If
            Else
                If Para2 = "IN" Then
                    PkItemChoose()
                Else
                    PiNbrChs()
                End If
            End If
        Else
            ' Description path. When all ten description boxes are blank, no row is added; the
            ' option-8 case only marks an existing row's NMK as "L".
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And
               Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And
               Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                ' In append mode the mark goes on the last row by ITMREC, and in insert mode on
                ' the row at PKREC, if Seek finds it. Each mode then moves on to its own next
                ' step.
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Rs1!NMK = "L"
                        Rs1.Update()
                    End If
                    PiNbrChs()
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Rs1.EOF = False Then
                            Rs1!NMK = "L"
                            Rs1.Update()
                        End If
                    End If
                    PkItemChoose()
                End If

            Else
                ' The insert shift here moves Ctnidx along with Itmrec, so both stay equal on the
                ' renumbered rows.
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Rs1!Itmrec > PKREC
                        Rs1!Itmrec = Rs1!Itmrec + 1
                        Rs1!Ctnidx = Rs1!Itmrec
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                ' The description row is initialised the same way as an item row, with "" for type
                ' 202 and 0 for anything else.
                Rs1.AddNew()
                For cI = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(cI).Type = 202 Then
                        Rs1.Fields(cI).Value = ""
                    Else
                        Rs1.Fields(cI).Value = 0
                    End If
                Next
                If Text10.Text <> 0 Then
                    Rs1!PK1 = Text10.Text
                    Rs1!S1 = "NO."
                    If Text11.Text = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text10.Text)
                        End If
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                Else
                    Rs1!PK1 = 0
                    Rs1!S1 = ""
                End If
                If Text11.Text <> 0 Then
                    Rs1!PK2 = Text11.Text
                    Rs1!S2 = "-"
                    Rs1!A1 = "@"
                    ' With only an end carton given, Text10 is set to it as well, so the count
                    ' below is 1. Example: Text10 0 and Text11 7 give PK1 7, PK2 7 and CTN1 1.
                    If Text10.Text = 0 Then
                        Rs1!PK1 = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    Rs1!CTN1 = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text)
                    End If
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Else
                    Rs1!PK2 = 0
                    Rs1!S2 = ""
                    Rs1!A1 = ""
                    If Text10.Text <> 0 Then
                        Rs1!CTN1 = 1
                        TTPKG += 1
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                End If

                ' A description row carries no quantity, so Q and SQ are 0. Weights and measure
                ' are still recorded and added to TTGW and TTMEA.
                Rs1!Q = 0
                Rs1!SQ = 0
                If Text13.Text <> 0 Then
                    Rs1!NW = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1!TNW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text13.Text
                    Else
                        Rs1!TNW = Text13.Text
                    End If
                Else
                    Rs1!NW = 0
                    Rs1!TNW = 0
                End If
                If Text14.Text <> 0 Then
                    Rs1!GW = Text14.Text
                    If Text11.Text <> 0 Then
                        TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text14.Text
                        Rs1!TGW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Text14.Text
                    Else
                        TTGW = TTGW + Text14.Text
                        Rs1!TGW = Text14.Text
                    End If
                Else
                    Rs1!GW = 0
                    Rs1!TGW = 0
                End If
                If Text15.Text <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1!MEA = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1!TMEA = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1!MEA = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        Else
                            Rs1!TMEA = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1!MEA = 0
                    Rs1!TMEA = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    Rs1!PKTL = Text16.Text
                Else
                    Rs1!PKTL = ""
                End If
                PkTailChr = Text16.Text
                ' For CaseType "RT" this path writes Text17 into HSCODE even when it is blank.
                If CaseType = "RT" Then
                    Rs1!HSCODE = Text17.Text
                End If
                ' The same ten lines from Text18–Text117 are written into all four description
                ' sets: DES, DESP, DESC and DESE.
                Rs1!DES1 = Text18.Text
                Rs1!DES2 = Text19.Text
                Rs1!DES3 = Text110.Text
                Rs1!DES4 = Text111.Text
                Rs1!DES5 = Text112.Text
                Rs1!DES6 = Text113.Text
                Rs1!DES7 = Text114.Text
                Rs1!DES8 = Text115.Text
                Rs1!DES9 = Text116.Text
                Rs1!DES10 = Text117.Text
                Rs1!DESP1 = Text18.Text
                Rs1!DESP2 = Text19.Text
                Rs1!DESP3 = Text110.Text
                Rs1!DESP4 = Text111.Text
                Rs1!DESP5 = Text112.Text
                Rs1!DESP6 = Text113.Text
                Rs1!DESP7 = Text114.Text
                Rs1!DESP8 = Text115.Text
                Rs1!DESP9 = Text116.Text
                Rs1!DESP10 = Text117.Text
                Rs1!DESC1 = Text18.Text
                Rs1!DESC2 = Text19.Text
                Rs1!DESC3 = Text110.Text
                Rs1!DESC4 = Text111.Text
                Rs1!DESC5 = Text112.Text
                Rs1!DESC6 = Text113.Text
                Rs1!DESC7 = Text114.Text
                Rs1!DESC8 = Text115.Text
                Rs1!DESC9 = Text116.Text
                Rs1!DESC10 = Text117.Text
                Rs1!DESE1 = Text18.Text
                Rs1!DESE2 = Text19.Text
                Rs1!DESE3 = Text110.Text
                Rs1!DESE4 = Text111.Text
                Rs1!DESE5 = Text112.Text
                Rs1!DESE6 = Text113.Text
                Rs1!DESE7 = Text114.Text
                Rs1!DESE8 = Text115.Text
                Rs1!DESE9 = Text116.Text
                Rs1!DESE10 = Text117.Text
                ' NMK and Ctn mark the row as a description line, with "Y"/"5PDES" under option 8
                ' and "L"/"4MDES" otherwise.
                If OptItem8.Checked = True Then
                    Rs1!NMK = "Y"
                    Rs1!Ctn = "5PDES"
                Else
                    Rs1!NMK = "L"
                    Rs1!Ctn = "4MDES"
                End If
                ' In insert mode the row number is PKREC + PkiAD, and PkiAD is then advanced.
                ' Because PkiAD is local and starts at 1 on each call, a single call uses the slot
                ' right after PKREC.
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1!Itmrec = Rs1.RecordCount + 1
                    Rs1!Ctnidx = Rs1.RecordCount + 1
                Else
                    Rs1.Fields("ITMREC").Value = PKREC + PkiAD
                    Rs1.Fields("CTNIDX").Value = PKREC + PkiAD
                    PkiAD += 1
                End If
                Rs1.Update()
                ' PKREC is advanced after an insert so the next row follows this one.
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
                ' Option 8 with MORE "N" returns to Text1ReShow. Otherwise insert mode goes to
                ' PkItemChoose and append mode to PiNbrChs. PkItemTrn is bumped on the non-insert
                ' routes when NETORSIN is "BIG" and TutorStatus is "Y".
                If OptItem8.Checked = True Then
                    If MORE = "N" Then
                        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        Text1ReShow()
                    Else
                        If Para2 = "IN" Then
                            PkItemChoose()
                        Else
                            If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                                PkItemTrn = PkItemTrn + 1
                            End If
                            PiNbrChs()
                        End If
                    End If
                Else
                    If Para2 = "IN" Then
                        PkItemChoose()
                    Else
                        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        PiNbrChs()
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
