' Saves an edit to, or deletes, one packing-list item row. Rs1 holds the item rows and is
' positioned by Seek on the ITMREC index, and the form's text boxes supply the new values. When
' PINO is set, the item's packed quantity is also recorded against a second row in Rs5, found by
' RECN. After a delete, every remaining row in Rs1 is renumbered and the totals TTNW, TTGW, TTMEA,
' TTPKG and LASTPKG are summed again from scratch. After an amend, the totals are corrected by
' deltas, and the grid row and summary label are refreshed.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para2 selects the mode: AM writes the edited values and DL deletes the row at PKREC. PKREC
    ''' must already hold the ITMREC number of the row being worked on.
    ''' </summary>
    Public Sub PkItemAmd()
        ' Requery reloads the rows, and Index must be set before Seek can use it. After the Seek,
        ' every Rs1.Fields write below goes to the row whose ITMREC equals PKREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC))
        ' A non-empty PINO takes the full path, which writes every item field and also books the
        ' quantity into Rs5. An empty PINO takes the shorter path further down.
        If PINO <> "" Then
            ' Text11 (the end carton number) is not among the boxes enabled for a delete.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            ' Each numeric box is normalised the same way: a blank or zero entry becomes "0", and
            ' any other entry is rewritten through CDbl, so "007" becomes "7". The comparisons and
            ' arithmetic below then work on clean numbers.
            If Text10.Text = 0 Or Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 keeps the start carton number only when it is non-zero. A zero leaves IPK1
                ' as it was.
                IPK1 = CDbl(Text10.Text)
            End If
            If Text11.Text = 0 Or Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Text12.Text = 0 Or Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Text13.Text = 0 Or Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Text14.Text = 0 Or Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Text15.Text = 0 Or Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If

            ' S1 gets "NO." only when a start carton exists, so a zero start carton leaves the
            ' label text blank.
            If Text10.Text <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' A non-zero end carton makes the row a carton range. S2 and A1 supply the "-" and "@"
            ' label pieces, and a missing start carton is filled in with the end carton number.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                End If
                ' The item quantity is carton count times quantity per carton. For example,
                ' cartons 5 to 8 with 12 per carton give CTN1 = 8 - 5 + 1 = 4 and Q = 48.
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                ' Subtracting OCTN1 turns the add into a replacement, so OCTN1 must hold this
                ' row's previous carton count. With 4 new cartons and 3 old ones, TTPKG rises by
                ' 1.
                If Para2 = "AM" Then
                    TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                End If
            Else
                ' With no end carton the row is a single carton. Q is then the per-carton quantity
                ' itself, and CTN1 is set to 1 only when a start carton exists.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                End If
                If Para2 = "AM" Then
                    TTPKG = TTPKG + 1 - OCTN1
                End If
            End If
            ' SQ stores the per-carton quantity unmultiplied. Q above holds the row total.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' TNW is the net weight per carton times the carton count, or the per-carton value
            ' itself for a single carton. TTNW is not adjusted here; only the delete path
            ' recalculates it.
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
            If Text14.Text <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    ' Like TTPKG, the gross-weight total is corrected by the new row total minus
                    ' OTGW, the row's previous total.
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
            ' When FRTCAC is "2", measurement is rounded to 4 decimals; otherwise it is rounded to
            ' 2. The summary label later shows CBM for "2" and CFT otherwise. TMEA multiplies the
            ' rounded per-carton value, so 0.12345 over 4 cartons stores 0.1235 and a TMEA of
            ' 0.494.
            If Text15.Text <> 0 Then
                If FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                        End If
                        ' In delete mode the old row measurement is taken out of TTMEA here. The
                        ' delete block further down resets TTMEA and sums it again from the
                        ' remaining rows.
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
                    If Text11.Text <> 0 Then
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
            ' PKTL is always written, either with the entered text or with "". PkTailChr keeps the
            ' raw entry for use outside this method.
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is changed only for CaseType "RT" with a non-blank entry. Otherwise the
            ' stored value stays untouched.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' These identifier, brand, model and description fields are copied from their boxes
            ' without any checks.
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
            ' PIODNB gets PINO, which makes it non-blank. The DoStdPkgToPiFcty gates below depend
            ' on that.
            Rs1.Fields("PIODNB").Value = PINO

            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("SHMK").Value = "D"

            ' The Rs1 row is saved before Rs5 is touched, so the item edit persists even if the
            ' Rs5 work stops partway.
            Rs1.Update()
            ' Rs5 is positioned on the row whose ITMREC equals RECN, using the same requery, index
            ' and seek order as Rs1.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
            ' Every null field is replaced: fields of ADO type code 202 get "", all others get 0.
            ' Without this, the sums and comparisons below would run into DBNull values.
            For I As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(I).Value) Then
                    If Rs5.Fields(I).Type = 202 Then
                        Rs5.Fields(I).Value = ""
                    Else
                        Rs5.Fields(I).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next I
            Rs5.Update()
            ' The measurement in CFTCBM is read after the null fill, so it is at worst 0 or "". It
            ' is copied back to Rs1 further down.
            MainItemMea = Rs5.Fields("CFTCBM").Value
            ' VOTP1 records whether a slot already holds PKNO.
            VOTP1 = "N"
            For I As Integer = 1 To 10
                OTEXPN = "PK" + Format(I, "00")
                BB = "BQ" + Format(I, "00")
                If IsDBNull(Rs5.Fields(OTEXPN)) <> True And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"
                        ' A matched slot with no positive quantity yet takes QTYCHK2. A positive
                        ' quantity has QTYCHK added to it. PSHQTY mirrors the resulting slot value
                        ' in both cases.
                        If Rs5.Fields(BB).Value <= 0 Then
                            Rs5.Fields(BB).Value = QTYCHK2
                            Rs5.Fields("PSHQTY").Value = QTYCHK2
                        Else
                            Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields(BB).Value
                        End If
                        I = 11
                    End If
                Else
                    ' An empty slot reached before any match is claimed for PKNO and given QTYCHK.
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        I = 11
                    End If
                End If
            Next I
            ' TSHQTY is the sum of all ten slot quantities, recomputed after the slot update.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' The packing figures are copied to Rs5 only for a full carton range, with both the
            ' start and end carton numbers non-zero. PACK receives the unrounded measurement text.
            If Text10.Text <> 0 And Text11.Text <> 0 Then
                Rs5.Fields("PK1").Value = Text10.Text
                Rs5.Fields("PK2").Value = Text11.Text
                Rs5.Fields("QNTY").Value = Text12.Text
                Rs5.Fields("NW").Value = Text13.Text
                Rs5.Fields("GW").Value = Text14.Text
                Rs5.Fields("PACK").Value = Text15.Text
                Rs5.Fields("PKTL").Value = Text16.Text
            End If
            ' The remainder is QTY minus the ten slot quantities. It is written to BQ20 only when
            ' positive.
            If Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
                If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                    ' BQ19 is the number of full cartons left, and BQ18 is the leftover pieces.
                    ' For example, QTY 100 with 30 booked and QNTY 12 gives a remainder of 70,
                    ' BQ19 = Int(70 / 12) = 5 and BQ18 = 70 - 60 = 10. The QNTY > 0 check avoids
                    ' division by zero.
                    Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                    Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                End If
            Else
                ' A zero or negative remainder clears the remainder, carton and leftover fields.
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
            End If
            If Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0 Then
            End If
            Rs5.Update()
            ' The comparison is made on trimmed values, so Rs1 is written a second time only when
            ' its CFTCBM really differs from the Rs5 value.
            If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMea) Then
                Rs1.Fields("CFTCBM").Value = MainItemMea
                Rs1.Update()
            End If
            ' The three CaseType values starting with ST pass the gate without needing PK2, so
            ' single-carton rows qualify. MINYGO never calls DoStdPkgToPiFcty.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    ' 如果12345中間一項為空白或為零則以下內容不用執行
                    DoStdPkgToPiFcty()
                End If
            ElseIf CaseType = "MINYGO" Then

            Else
                ' Every other CaseType also needs a non-zero PK2 (a carton range), and then a
                ' matching pair of Version and FRTCAC: TW with "1" or CN with "2".
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    ' 如果12345中間一項為空白或為零則以下內容不用執行
                    If Version = "TW" And FRTCAC = "1" Then
                        ' 只有台灣才需要台運或空運不能以CFTCBM機制來寫入,CN泉州用泉州抓就好
                        DoStdPkgToPiFcty()
                    End If
                    If Version = "CN" And FRTCAC = "2" Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If
            ' The booked quantities are cleared so a later save cannot add them to Rs5 a second
            ' time.
            QTYCHK = 0
            QTYCHK2 = 0
            TEMPI = "N"
            If NETORSIN <> "NET1" And NETORSIN <> "SIN" Then
            Else

            End If

        Else
            ' Without PINO, only an amend writes anything. There is no Q or SQ write and no Rs5
            ' booking. The carton, weight and measurement logic matches the branch above.
            If Para2 = "AM" Then
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""

                End If
                If Text11.Text <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    ' Here too, the carton count comes from the range and TTPKG is corrected by
                    ' the difference from OCTN1.
                    Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + 1 - OCTN1
                    End If
                End If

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
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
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
                If Text15.Text <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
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
                        If Text11.Text <> 0 Then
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
                If Trim(Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If CaseType = "RT" Then
                    If Trim(Text17.Text) <> "" Then
                        Rs1.Fields("HSCODE").Value = Text17.Text
                    End If
                End If
                ' The ten boxes Text18, Text19 and Text110..Text117 fill all four description
                ' groups, so DES, DESP, DESC and DESE end up identical.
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

            ' When the row to be deleted carries NMK "L", that marker is handed to the
            ' neighbouring row, so the list keeps a row marked "L" after the delete.
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    ' The step back happens only when there is more than one row. If it moves
                    ' before the first row, MoveNext returns to it, and that row is then still
                    ' marked "L", so nothing changes.
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF Then
                            Rs1.MoveNext()
                        End If
                    End If
                    ' Only a row marked "Y" is promoted to "L". Any other marker is left alone.
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                '-----WB1909277 因最後一項已被刪除-這一項的NMK必須給一個L+++++++++
            End If
        End If
        ' This block runs for DL whichever branch ran above. The row is sought again because the
        ' NMK handling may have moved the cursor.
        If Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC))
            Rs1.Delete()
            Rs1.Update()
            ' The scan from the first row renumbers ITMREC as 1, 2, 3 and so on, which closes the
            ' gap left by the deleted row. It also sums all the totals from scratch.
            Rs1.MoveFirst()
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            PKRECNO = 1
            Do While Rs1.EOF = False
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
                ' A range adds PK2 - PK1 + 1 cartons and a lone PK1 adds 1. For example, rows 1-4
                ' and 5 give TTPKG 5 and LASTPKG 5. A row with PK1 of 0 adds no cartons.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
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
            MsgBox("此項已經被刪除了 !!!")
            For I As Integer = 0 To 6
                PanelRs1Pk.Controls("Label1" & CStr(I)).Visible = False
                PanelRs1Pk.Controls("Text1" & CStr(I)).Visible = False

            Next I
            BtnCfmDo.Visible = False
            ' If rows remain, the row just before the deleted position is looked up by its new
            ' number. If that seek ends at EOF, BeginShowRs1 is set to "Y" instead.
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC) - 1)
                If Not Rs1.EOF Then
                    BeginShowRs1 = "N"
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Else
                    BeginShowRs1 = "Y"
                End If
                ' PkItemChoose shows the item list again, using BeginShowRs1 and BgnItemRs1.
                PkItemChoose()
            Else
                ' With no rows left, the connection is closed, this form is closed and EXPALL is
                ' shown.
                MsgBox("此張裝箱單已經沒有資料了 !")
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        ' The booked quantities are cleared on every path through the method.
        QTYCHK = 0
        QTYCHK2 = 0
        ' Only an amend writes the edited values back into the current grid row. Cell 3 gets the
        ' start carton, 5 the end carton, 6 the tail, 9 the quantity, 10 NW, 11 GW and 12 the
        ' measurement.
        If Para2 = "AM" Then
            DGd1.CurrentRow.Cells(3).Value = Text10.Text
            DGd1.CurrentRow.Cells(5).Value = Text11.Text
            DGd1.CurrentRow.Cells(9).Value = Text12.Text
            DGd1.CurrentRow.Cells(10).Value = Text13.Text
            DGd1.CurrentRow.Cells(11).Value = Text14.Text
            DGd1.CurrentRow.Cells(12).Value = Text15.Text
            DGd1.CurrentRow.Cells(6).Value = Text16.Text
            For I As Integer = 0 To 6
                PanelRs1Pk.Controls("Label1" & CStr(I)).Visible = False
                PanelRs1Pk.Controls("Text1" & CStr(I)).Visible = False

            Next I
            BtnCfmDo.Visible = False
            ' The summary shows TTPKG, TTMEA and TTGW as corrected above. This method assigns
            ' LASTPKG only in the delete path.
            If FRTCAC = "2" Then
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            Else
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            End If
        End If
    End Sub

End Class
