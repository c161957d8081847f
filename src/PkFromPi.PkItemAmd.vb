' Saves the current packing row of Rs1 from the form's text boxes, or deletes it, according to
' Para2 ("AM" or "DL"), and in AM mode adjusts TTPKG, TTGW and TTMEA by each row's new value minus
' OCTN1, OTGW or OTMEA. With PINO set, the row also gets the description boxes and PINO, and the
' Rs5 row at RECN records QTYCHK against PKNO in one of ten PK/BQ slots, plus remainder fields. A
' delete renumbers ITMREC from 1 and rebuilds every total from the remaining rows. It then reopens
' near the removed row, or closes the form when no rows remain.
Imports System.Net.Sockets
Imports Microsoft.VisualBasic

Partial Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 is requeried and positioned on ITMREC = PKREC first, so every Fields write below lands
    ''' on that row until the next Requery or Seek moves it.
    ''' </summary>
    Public Sub PkItemAmd()
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PKREC)
        ' A non-empty PINO selects the full save, which also copies the description boxes and
        ' updates the Rs5 row; the Else branch handles rows without PINO.
        If PINO <> "" Then
            ' DL enables Text10 to Text16 before their values are read; the row itself is removed
            ' by the DL block further down, whatever is written here.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            ' Each box from Text10 to Text15 is normalised to a number: empty or zero becomes 0,
            ' anything else goes through CDbl, so "05" is stored back as "5". OrElse keeps an
            ' empty string out of the numeric comparison; text that is not numeric makes the
            ' comparison or CDbl throw.
            If (Trim(Text10.Text) = "") OrElse (Text10.Text = 0) Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 is updated only for a non-zero start number; otherwise it keeps whatever it
                ' held before the call.
                IPK1 = Text10.Text
            End If
            If (Trim(Text11.Text) = "") OrElse (Text11.Text = 0) Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If (Trim(Text12.Text) = "") OrElse (Text12.Text = 0) Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If (Trim(Text13.Text) = "") OrElse (Text13.Text = 0) Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If (Trim(Text14.Text) = "") OrElse (Text14.Text = 0) Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If (Trim(Text15.Text) = "") OrElse (Text15.Text = 0) Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
            ' S1 is set to "NO." only together with a non-zero PK1 and is cleared when the start
            ' number is 0.
            If Not Text10.Text = 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If

            ' An end number makes the row a range from PK1 to PK2: Text10 = 5, Text11 = 8 and
            ' Text12 = 12 give CTN1 = 8 - 5 + 1 = 4 and Q = 4 * 12 = 48. If only the end is given,
            ' the start is copied from it (Text10 becomes 8), giving a one-box range with CTN1 =
            ' 1.
            If Not Text11.Text = 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    Text10.Text = Text11.Text
                End If
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
                ' TTPKG moves by the difference between the new box count and OCTN1, so OCTN1 = 3
                ' with a new count of 4 adds 1 and the row is not counted twice.
                If Para2 = "AM" Then
                    TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                End If
            Else
                ' Without an end number, Q equals the per-box quantity and CTN1 becomes 1 only
                ' when a start number exists; a row with neither keeps its previous CTN1.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Not Text10.Text = 0 Then
                    Rs1.Fields("CTN1").Value = 1
                End If
                If Para2 = "AM" Then
                    ' AM counts this row as one box here even when Text10 is also 0.
                    TTPKG = TTPKG + 1 - OCTN1
                End If
            End If
            If Not Text12.Text = 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            '----------------------------------------------------
            If Not Text13.Text = 0 Then
                ' TNW is NW times the box count when an end number exists, else NW itself. It
                ' feeds no running total here; TTNW is rebuilt only in the DL block.
                Rs1.Fields("NW").Value = Text13.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            '---------------------------------------------------------------
            If Not Text14.Text = 0 Then
                ' TGW follows the same rule as TNW, and in AM mode TTGW gains the new TGW minus
                ' OTGW: 4 boxes at 6.5 with OTGW = 20 add 26 - 20 = 6.
                Rs1.Fields("GW").Value = Text14.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    If Para2 = "AM" Then
                        TTGW = TTGW + ((Text11.Text - Text10.Text + 1) * Text14.Text) - OTGW
                    End If
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    If Para2 = "AM" Then
                        TTGW = TTGW + Text14.Text - OTGW
                    End If
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            ' FRTCAC "2" rounds MEA to 4 decimals, matching the CBM unit shown in the summary
            ' label; any other value rounds to 2 decimals for CFT. TMEA and the TTMEA adjustment
            ' use the rounded value, so 0.12346 with FRTCAC "2" counts as 0.1235 per box.
            If Not Text15.Text = 0 Then
                If FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Not Text11.Text = 0 Then 'oblig
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                        End If
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                        End If
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If Not Text11.Text = 0 Then 'oblig
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            ' The blank test trims Text16, but PKTL stores the untrimmed text; PkTailChr receives
            ' Text16 in both cases.
            If Not Trim(Text16.Text) = "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT" and only when Text17 has text, so a blank
            ' box leaves the stored code unchanged.
            If CaseType = "RT" Then
                If Not Trim(Text17.Text) = "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' The remaining boxes are copied one field each. PIODNB receives PINO, and SHMK is set
            ' to "D" on every save through this branch.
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
            Rs1.Fields("UNIT").Value = Text170.Text
            Rs1.Fields("CUNIT").Value = Text171.Text
            Rs1.Fields("PIODNB").Value = PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("SHMK").Value = "D"
            ' One Update commits all the Rs1 changes above before Rs5 is touched.
            Rs1.Update()
            ' Rs5 is positioned on its own ITMREC = RECN row. Any DBNull field becomes "" when its
            ' Type is 202 and 0 otherwise, so the Trim calls and BQ arithmetic below do not meet
            ' DBNull. Update runs after each replaced field and once more after the loop.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
            For x As Integer = 0 To (Rs5.Fields.Count - 1)
                If IsDBNull(Rs5.Fields(x).Value) Then
                    If Rs5.Fields(x).Type = 202 Then
                        Rs5.Fields(x).Value = ""
                    Else
                        Rs5.Fields(x).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            Rs5.Update()

            ' RS5 更新過 外盒材積單位有時會不同 所以這裡 先抓 等下再更新
            ' 但是只是只能有 一個單位
            ' 如果不放入 就是用 Rs5 把Rs1 的材積單位覆蓋掉了  Imp 調正時 會失敗 
            MainItemMea = Rs5.Fields("CFTCBM").Value
            ' VOTP1 records whether PKNO was found in a slot. The loop walks PK01/BQ01 to
            ' PK10/BQ10 and stops at whichever comes first: a slot already holding PKNO, or an
            ' empty slot, which is then claimed for PKNO with QTYCHK. If all ten slots hold other
            ' numbers, nothing is recorded.
            VOTP1 = "N"
            For slotNo As Integer = 1 To 10
                OTEXPN = "PK" & Format(slotNo, "00")
                BB = "BQ" & Format(slotNo, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN)) And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then

                    ' For a slot already holding PKNO, a BQ of zero or less is replaced by
                    ' QTYCHK2; otherwise QTYCHK is added. PSHQTY mirrors the resulting slot value,
                    ' so BQ03 = 40 with QTYCHK = 10 gives BQ03 = PSHQTY = 50.
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"

                        If Rs5.Fields(BB).Value <= 0 Then
                            Rs5.Fields(BB).Value = QTYCHK2
                            Rs5.Fields("PSHQTY").Value = QTYCHK2
                        Else
                            Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields(BB).Value
                        End If
                        ' Setting the loop variable to 11 ends the For loop after this pass,
                        ' because Next then moves it past 10.
                        slotNo = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        slotNo = 11
                    End If
                End If

            Next

            ' TSHQTY is the sum of all ten slot quantities; the DBNull replacement above keeps
            ' this sum numeric.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' The remainder of QTY after the ten slots goes to BQ20 when positive. With QNTY > 0
            ' it is split into whole units and leftover: QTY = 100, slots summing 70 and QNTY = 12
            ' give BQ20 = 30, BQ19 = Int(30 / 12) = 2 and BQ18 = 30 - 24 = 6. With QNTY at 0, BQ19
            ' and BQ18 keep their old values.
            If (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
                If (Rs5.Fields("QNTY").Value > 0) And ((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0) Then
                    Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                    Rs5.Fields("BQ18").Value = (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                End If
            Else
                ' A remainder of zero or less zeroes BQ20, BQ19 and BQ18; MEMK is cleared on both
                ' paths.
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
            End If
            If (Rs5.Fields("QNTY").Value = 0) Or (Rs5.Fields("PACK").Value = 0) Or (Rs5.Fields("NW").Value = 0) Or (Rs5.Fields("GW").Value = 0) Then
            End If


            ' Rs5 is committed before Rs1's CFTCBM is compared with MainItemMea, which was read
            ' from Rs5 after its nulls were filled.
            Rs5.Update()
            If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMea) Then ' 就直接更新這個 Rs1
                ' 如果出來的CFT 欄位 是空白 就是有了一個單位  這段就是放在出貨箱後的一些因應方法
                Rs1.Fields("CFTCBM").Value = MainItemMea
                ' A second Rs1 Update is needed because the row was already committed above.
                Rs1.Update()
            End If
            ' DoStdPkgToPiFcty runs only when the saved Rs1 row is complete: PK1, NW, GW, MEA and
            ' SQ non-zero and PIODNB non-blank. CaseType "STA", "STB" and "STM" skip the PK2
            ' check; other types also need PK2 and either Version "TW" with FRTCAC "1" or Version
            ' "CN" with FRTCAC "2".
            If (CaseType = "STA") Or (CaseType = "STB") Or (CaseType = "STM") Then
                If (Rs1.Fields("PK1").Value <> 0) And (Rs1.Fields("NW").Value <> 0) And (Rs1.Fields("GW").Value <> 0) And (Rs1.Fields("MEA").Value <> 0) And (Rs1.Fields("SQ").Value <> 0) And (Trim(Rs1.Fields("PIODNB").Value) <> "") Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If (Rs1.Fields("PK1").Value <> 0) And (Rs1.Fields("PK2").Value <> 0) And (Rs1.Fields("NW").Value <> 0) And (Rs1.Fields("GW").Value <> 0) And (Rs1.Fields("MEA").Value <> 0) And (Rs1.Fields("SQ").Value <> 0) And (Trim(Rs1.Fields("PIODNB").Value) <> "") Then
                    If (Version = "TW") And (FRTCAC = "1") Then
                        DoStdPkgToPiFcty()
                    End If
                    If (Version = "CN") And (FRTCAC = "2") Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If
            ' QTYCHK and QTYCHK2 are zeroed so a later call does not add the same quantity to a BQ
            ' slot again.
            QTYCHK = 0
            QTYCHK2 = 0
            TEMPI = "N"
            If (NETORSIN <> "NET1") And (NETORSIN <> "SIN") Then
            Else
                ' 先算好然後重整回出貨單
            End If
        Else
            ' Without PINO, AM writes PK1, PK2, NW, GW and MEA straight from Text10 to Text15,
            ' without the CDbl normalisation above, and leaves Q and SQ unchanged; the range and
            ' running total rules are the same as above.
            If Para2 = "AM" Then
                If Not Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If

                If Not Text11.Text = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Not Text10.Text = 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + 1 - OCTN1
                    End If
                End If
                '----------------------------------------------------
                If Not Text13.Text = 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                '---------------------------------------------------------------
                If Not Text14.Text = 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + ((Text11.Text - Text10.Text + 1) * Text14.Text) - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + Text14.Text - OTGW
                        End If
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If

                If Not Text15.Text = 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Not Text11.Text = 0 Then 'oblig
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Not Text11.Text = 0 Then 'oblig
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        End If
                    End If

                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Not Trim(Text16.Text) = "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If CaseType = "RT" Then
                    If Not Trim(Text17.Text) = "" Then
                        Rs1.Fields("HSCODE").Value = Text17.Text
                    End If
                End If
                ' The same ten boxes, Text18, Text19 and Text110 to Text117, fill all four
                ' description families DES, DESP, DESC and DESE, so the four sets end up
                ' identical. Rs5 is not written in this branch.
                Rs1.Fields("DES1").Value = Text18.Text
                Rs1.Fields("DES2").Value = Text19.Text
                Rs1.Fields("DES3").Value = Text110.Text
                Rs1.Fields("DES4").Value = Text111.Text
                Rs1.Fields("DES5").Value = Text112.Text
                Rs1.Fields("DES6").Value = Text113.Text
                Rs1.Fields("DES7").Value = Text114.Text
                Rs1.Fields("DES8").Value = Text115.Text
                Rs1.Fields("DES9").Value = Text116.Text
                Rs1.Fields("DES10").Value = Text117.Text
                Rs1.Fields("DESP1").Value = Text18.Text
                Rs1.Fields("DESP2").Value = Text19.Text
                Rs1.Fields("DESP3").Value = Text110.Text
                Rs1.Fields("DESP4").Value = Text111.Text
                Rs1.Fields("DESP5").Value = Text112.Text
                Rs1.Fields("DESP6").Value = Text113.Text
                Rs1.Fields("DESP7").Value = Text114.Text
                Rs1.Fields("DESP8").Value = Text115.Text
                Rs1.Fields("DESP9").Value = Text116.Text
                Rs1.Fields("DESP10").Value = Text117.Text
                Rs1.Fields("DESC1").Value = Text18.Text
                Rs1.Fields("DESC2").Value = Text19.Text
                Rs1.Fields("DESC3").Value = Text110.Text
                Rs1.Fields("DESC4").Value = Text111.Text
                Rs1.Fields("DESC5").Value = Text112.Text
                Rs1.Fields("DESC6").Value = Text113.Text
                Rs1.Fields("DESC7").Value = Text114.Text
                Rs1.Fields("DESC8").Value = Text115.Text
                Rs1.Fields("DESC9").Value = Text116.Text
                Rs1.Fields("DESC10").Value = Text117.Text

                Rs1.Fields("DESE1").Value = Text18.Text
                Rs1.Fields("DESE2").Value = Text19.Text
                Rs1.Fields("DESE3").Value = Text110.Text
                Rs1.Fields("DESE4").Value = Text111.Text
                Rs1.Fields("DESE5").Value = Text112.Text
                Rs1.Fields("DESE6").Value = Text113.Text
                Rs1.Fields("DESE7").Value = Text114.Text
                Rs1.Fields("DESE8").Value = Text115.Text
                Rs1.Fields("DESE9").Value = Text116.Text
                Rs1.Fields("DESE10").Value = Text117.Text

                Rs1.Update()
            End If
            ' Before a DL without PINO, an NMK of "L" on the row being deleted is handed to the
            ' row before it when that row has NMK = "Y". With one record no move is made, and a
            ' MovePrevious that reaches BOF steps back onto the same row; either way its NMK is
            ' already "L" and nothing changes.
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKREC)
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC)
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                        End If
                    End If

                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
            End If
        End If
        '===============================================
        If Para2 = "DL" Then
            ' The DL block seeks PKREC again, deletes that row and then walks all remaining rows
            ' from the first.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            Rs1.Delete()
            Rs1.Update()
            If Rs1.RecordCount > 0 Then
                Rs1.MoveFirst()
            Else
                Rs1.Requery()
            End If
            ' All totals are reset and rebuilt from the remaining rows, so the per-row AM
            ' adjustments made earlier are discarded.
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            PKRECNO = 1
            Do Until Rs1.EOF
                ' ITMREC is renumbered 1, 2, 3 in recordset order, closing the gap left by the
                ' deleted row. Rows with PK1 = 9 and PK2 = 12 get CTN1 = 4 and add 4 to TTPKG.
                ' LASTPKG ends as the PK2, or the PK1 for a single box, of the last row that has a
                ' start number.
                Rs1.Fields("ITMREC").Value = PKRECNO
                Rs1.Update()
                If Rs1.Fields("TNW").Value <> 0 Then  '刪掉的箱子不能算在內
                    TTNW = TTNW + Rs1.Fields("TNW").Value
                End If
                If Rs1.Fields("TGW").Value <> 0 Then
                    TTGW = TTGW + Rs1.Fields("TGW").Value
                End If
                If Rs1.Fields("TMEA").Value <> 0 Then
                    TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                End If
                If (Rs1.Fields("PK2").Value <> 0) And (Rs1.Fields("PK1").Value <> 0) Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    LASTPKG = Rs1.Fields("PK2").Value
                Else
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1.Fields("CTN1").Value = 1
                        LASTPKG = Rs1.Fields("PK1").Value
                    End If
                End If
                PKRECNO = PKRECNO + 1
                Rs1.MoveNext()
            Loop
            Call MsgBox("此項已經被刪除了 !!!")
            ' Control names are built by concatenation, so x from 0 to 6 hides Label10 to Label16
            ' and Text10 to Text16.
            For x As Integer = 0 To 6
                PanelRs1Pk.Controls("Label1" & x).Visible = False
                PanelRs1Pk.Controls("Text1" & x).Visible = False
            Next
            BtnCfmDo.Visible = False
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ' After renumbering, PKREC - 1 is the row before the deleted one. When it is
                ' found, BgnItemRs1 takes its ITMREC and BeginShowRs1 is "N"; otherwise
                ' BeginShowRs1 is "Y". Deleting the first row seeks 0. PkItemChoose then
                ' redisplays the rows.
                Rs1.Seek(PKREC - 1)
                If Not Rs1.EOF Then
                    BeginShowRs1 = "N"
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Else
                    BeginShowRs1 = "Y"
                End If
                Call PkItemChoose()
            Else
                ' With no rows left, the recordset connections are closed, this form closes and
                ' EXPALL is shown.
                Call MsgBox("此張裝箱單已經沒有資料了 !")
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        '==============================================
        QTYCHK = 0
        QTYCHK2 = 0
        ' The edited values go back into the current DGd1 row: cells 3, 5, 9, 10, 11, 12 and 6
        ' take Text10 to Text16 in that order, so any change to the grid's column order must be
        ' matched here.
        If Para2 = "AM" Then
            DGd1.CurrentRow.Cells(3).Value = Text10.Text
            DGd1.CurrentRow.Cells(5).Value = Text11.Text
            DGd1.CurrentRow.Cells(9).Value = Text12.Text
            DGd1.CurrentRow.Cells(10).Value = Text13.Text
            DGd1.CurrentRow.Cells(11).Value = Text14.Text
            DGd1.CurrentRow.Cells(12).Value = Text15.Text
            DGd1.CurrentRow.Cells(6).Value = Text16.Text
            For x As Integer = 0 To 6
                PanelRs1Pk.Controls("Label1" & x).Visible = False
                PanelRs1Pk.Controls("Text1" & x).Visible = False
            Next
            BtnCfmDo.Visible = False
            ' The summary shows TTPKG, TTMEA, TTGW and LASTPKG, labelled CBM for FRTCAC "2" and
            ' CFT otherwise. LASTPKG is not recalculated in AM mode, so it shows whatever value it
            ' last held.
            If FRTCAC = "2" Then
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & _
                "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            Else
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & _
                "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            End If
        End If
    End Sub

End Class
