' Adds one packing-list line to Rs1 for the PI item found in Rs5, then books the packed quantity
' back onto that item. The item is found by RECN, or by ExpTableStru.MFA plus RECN. Its fields are
' staged into the Text118–Text172 boxes, and the carton range, quantity, weights and measure typed
' into Text10–Text15 are turned into numbers. The new Rs1 record is built from those boxes, and
' the running totals TTPKG, TTGW and TTMEA grow. QTYCHK is then added to the item's PKnn/BQnn slot
' for ExpTableStru.PKNO, and TSHQTY is rebuilt from the ten BQ fields.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Sub PkItemAddFromPi()

        ' Para and Para2 are form-level mode flags read further down. With Para2 set to AD, QTYCHK
        ' is computed from the carton range, and with Para set to PKAD the new record is numbered
        ' after the existing ones.
        Para = "PKAD"
        Para2 = "AD"
        ' TXT1SHOW set to 1 makes the record-building block below run, and it sends the entry
        ' normalisation into the Else branch of the MORE/TXT1SHOW test.
        TXT1SHOW = "1"
        Dim ip As Integer = 1
        If Para2 = "AD" Then
            ' QTYCHK is computed from the raw textbox text, before Text10–Text15 are normalised
            ' below, so the comparison and arithmetic rely on Visual Basic's implicit
            ' string-to-number conversion.
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                ' QTYCHK is the quantity to post against the PI item's shipment slots. It is the
                ' carton count times the quantity per carton. For example, cartons 5 to 8 at 12
                ' each give (8 - 5 + 1) * 12 = 48. With no end carton (Text11 = 0), or only an end
                ' carton, it is a single carton's quantity.
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
            End If
        End If
        ' Rs5 is re-read and positioned on the PI item. When the current index is ITMREC it is
        ' found by RECN alone; otherwise the FCTY index is used with ExpTableStru.MFA and RECN as
        ' a two-part key. The same lookup is repeated before the quantity write-back.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), 1)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
        End If

        ' ITMREC is copied as is. CSREC falls back to ITMREC when it is null, so Text118 holds a
        ' record reference in both cases.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If
        Text119.Text = Rs5.Fields("NBR").Value
        Text120.Text = Rs5.Fields("OURNBR").Value

        ' Nullable columns such as PINBR, FCTYNBR, BRAND, MODELA, MODELB, YEA and FCTY become
        ' empty strings when null, so the boxes, and later the Rs1 columns, get text rather than
        ' DBNull.
        If IsDBNull(Rs5.Fields("PINBR").Value) Then
            Text121.Text = ""
        Else
            Text121.Text = Rs5.Fields("PINBR").Value
        End If
        If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then
            Text122.Text = ""
        Else
            Text122.Text = Rs5.Fields("FCTYNBR").Value
        End If
        ' Text123, Text124, Text128 and Text171 are only cleared here and are not copied into Rs1
        ' further down.
        Text123.Text = ""
        Text124.Text = ""

        If IsDBNull(Rs5.Fields("BRAND").Value) Then
            Text125.Text = ""
        Else
            Text125.Text = Rs5.Fields("BRAND").Value
        End If
        If IsDBNull(Rs5.Fields("MODELA").Value) Then
            Text126.Text = ""
        Else
            Text126.Text = Rs5.Fields("MODELA").Value
        End If
        If IsDBNull(Rs5.Fields("MODELB").Value) Then
            Text127.Text = ""
        Else
            Text127.Text = Rs5.Fields("MODELB").Value
        End If
        Text128.Text = ""
        If IsDBNull(Rs5.Fields("YEA").Value) Then
            Text129.Text = ""
        Else
            Text129.Text = Rs5.Fields("YEA").Value
        End If

        ' Four groups of ten description columns (DES, DESP, DESC, DESE) fill Text130–Text169 in
        ' order. The same boxes are later written to the identically named Rs1 columns, so any
        ' edit made in a box between the two steps carries through.
        Text130.Text = Rs5.Fields("DES1").Value
        Text131.Text = Rs5.Fields("DES2").Value
        Text132.Text = Rs5.Fields("DES3").Value
        Text133.Text = Rs5.Fields("DES4").Value
        Text134.Text = Rs5.Fields("DES5").Value
        Text135.Text = Rs5.Fields("DES6").Value
        Text136.Text = Rs5.Fields("DES7").Value
        Text137.Text = Rs5.Fields("DES8").Value
        Text138.Text = Rs5.Fields("DES9").Value
        Text139.Text = Rs5.Fields("DES10").Value

        Text140.Text = Rs5.Fields("DESP1").Value
        Text141.Text = Rs5.Fields("DESP2").Value
        Text142.Text = Rs5.Fields("DESP3").Value
        Text143.Text = Rs5.Fields("DESP4").Value
        Text144.Text = Rs5.Fields("DESP5").Value
        Text145.Text = Rs5.Fields("DESP6").Value
        Text146.Text = Rs5.Fields("DESP7").Value
        Text147.Text = Rs5.Fields("DESP8").Value
        Text148.Text = Rs5.Fields("DESP9").Value
        Text149.Text = Rs5.Fields("DESP10").Value

        Text150.Text = Rs5.Fields("DESC1").Value
        Text151.Text = Rs5.Fields("DESC2").Value
        Text152.Text = Rs5.Fields("DESC3").Value
        Text153.Text = Rs5.Fields("DESC4").Value
        Text154.Text = Rs5.Fields("DESC5").Value
        Text155.Text = Rs5.Fields("DESC6").Value
        Text156.Text = Rs5.Fields("DESC7").Value
        Text157.Text = Rs5.Fields("DESC8").Value
        Text158.Text = Rs5.Fields("DESC9").Value
        Text159.Text = Rs5.Fields("DESC10").Value

        Text160.Text = Rs5.Fields("DESE1").Value
        Text161.Text = Rs5.Fields("DESE2").Value
        Text162.Text = Rs5.Fields("DESE3").Value
        Text163.Text = Rs5.Fields("DESE4").Value
        Text164.Text = Rs5.Fields("DESE5").Value
        Text165.Text = Rs5.Fields("DESE6").Value
        Text166.Text = Rs5.Fields("DESE7").Value
        Text167.Text = Rs5.Fields("DESE8").Value
        Text168.Text = Rs5.Fields("DESE9").Value
        Text169.Text = Rs5.Fields("DESE10").Value

        Text170.Text = Rs5.Fields("UNIT").Value
        Text171.Text = ""

        If Not IsDBNull(Rs5.Fields("FCTY").Value) Then
            Text172.Text = Rs5.Fields("FCTY").Value
        Else
            Text172.Text = ""
        End If
        ' The item's QUP does not go through a textbox. It is parked in ExpTableStru.MQUP and
        ' written straight to the new record's QUP.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value

        ' Each of Text10–Text15 becomes 0 when blank, or is replaced by its CDbl value, so the
        ' numeric tests below compare numbers. With TXT1SHOW set to 1 above, the Else branch does
        ' this work.
        If (MORE = "N" And TXT1SHOW = "2") Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)

                ' IPK1 takes the start carton only when one was entered; a blank start carton
                ' leaves IPK1 at whatever value it already held.
                IPK1 = Text10.Text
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

                IPK1 = Text10.Text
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
            ' For an insert, the records are walked from the last one backwards, and every ITMREC
            ' above PKREC is raised by one. This frees the number PKREC + 1 for the new line.
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do While Rs1.Fields("ITMREC").Value > (PKREC)
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If
            ' Every field of the new record first gets a default: an empty string for fields whose
            ' type code is 202, and 0 for all other fields. Columns the code does not set later
            ' therefore hold these values instead of null.
            Rs1.AddNew()
            For DD As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(DD).Type = 202 Then
                    Rs1.Fields(DD).Value = ""
                Else
                    Rs1.Fields(DD).Value = 0
                End If
            Next

            ' A start carton stores PK1 with the NO. prefix in S1. LASTPKG tracks the last carton
            ' number: the end carton when one is given, otherwise the start carton.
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
                        LASTPKG = CDbl(Text11.Text)
                    End If
                End If
                ' PKTYPE is blanked here, but the carton-type options below may overwrite it.
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' An end carton makes the line a range. It sets PK2, the - and @ separators, Q as
            ' carton count times quantity per carton, and CTN1 as the carton count. If only the
            ' end carton was entered, it is copied into PK1 and Text10. For example, Text10=0,
            ' Text11=7 and Text12=12 give PK1=7, CTN1=(7-7+1)=1 and Q=12.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text

                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    Text10.Text = Text11.Text
                End If
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)

                PKITMQTY = (Text11.Text - Text10.Text + 1) * Text12.Text
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                ' TTPKG accumulates cartons across calls and is not reset in this method.
                TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
            Else
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                ' Without an end carton, Q is the per-carton quantity. The line counts as one
                ' carton only when a start carton exists; with neither carton number, CTN1 stays
                ' at its default of 0 and TTPKG is unchanged.
                Rs1.Fields("Q").Value = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Text12.Text
            End If
            ' The option buttons are tested in a fixed order (7, 5, 6, 8, 0, 1, 2, 3, 4), and the
            ' first checked one sets the CTN code. Option 7 also sets PKTYPE to M, and option 8
            ' sets it to P. Options 5 and 6 leave PKTYPE blank. With no option checked, CTN keeps
            ' the default given above.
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
                            ' With option 8, MORE = Y selects 5PM; any other value selects 5P.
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
            ' SQ holds the quantity per carton; a zero entry stores 0.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If

            ' Net weight, gross weight and measure follow one pattern: the per-carton value is
            ' stored, and the total is multiplied by the carton count when an end carton exists.
            ' For example, cartons 3 to 6 with NW 2.5 give TNW = (6-3+1) × 2.5 = 10.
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
                    ' TTGW grows by the gross-weight total of this line. Net weight has no running
                    ' total in this method.
                    TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text

                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            If Text15.Text <> 0 Then
                ' With FRTCAC = 2 the measure keeps four decimals; with any other value it keeps
                ' two. Rounding happens per carton, before multiplying. For example, 0.12346 over
                ' 3 cartons gives 3 × 0.1235 = 0.3705 with FRTCAC 2, and 3 × 0.12 = 0.36
                ' otherwise.
                If FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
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
            ' PkTailChr keeps the untrimmed Text16, even when only spaces were typed, while PKTL
            ' gets an empty string in that case.
            PkTailChr = Text16.Text

            ' HSCODE is written only when CaseType is RT and Text17 is not blank; otherwise it
            ' keeps its default.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' The item fields staged in the Text118–Text172 boxes above are copied into the new
            ' record. ITMREC from Rs5 goes to RCN, because this record's own ITMREC is its line
            ' number.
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

            ' PIODNB, OTR5 and SHMK come from ExpTableStru.PINO, DEPTCODE and a fixed D, not from
            ' the item record.
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"

            ' Since Para is PKAD, ITMREC and CTNIDX are both set to one more than Rs1.RecordCount,
            ' as read while the new record is pending; a count of 14, for example, gives 15. The
            ' other branch places the line right after PKREC.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If

            'cftcbm update
            Rs1.Fields("CFTCBM").Value = MainItemMea

            ' Update commits the line. PKREC advances only for PKAM inserts, so consecutive
            ' inserted lines follow one another.
            Rs1.Update()
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            'updata packing qty
            If NowIndexRs5 = "ITMREC" Then
                ' Rs5 is requeried and positioned again, the same way as at the top, so the
                ' quantity write-back lands on the same item after Rs1 has changed.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), 1)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
            End If

            ' PK01–PK10 hold packing-list numbers and BQ01–BQ10 their quantities. A slot counts as
            ' empty when it is null or blank. Scanning in order, a slot already holding
            ' ExpTableStru.PKNO gets QTYCHK added; otherwise the first empty slot met takes PKNO
            ' and QTYCHK. Setting v to 11 ends the loop. For example, with PK01=A, PK02=B, PK03
            ' empty and QTYCHK 48, PKNO B adds 48 to BQ02, while PKNO C writes C into PK03 with
            ' BQ03=48.
            VOTP1 = "N"
            For v As Integer = 1 To 10 Step 1
                OTEXPN = "PK" & Format(v, "00")
                BB = "BQ" & Format(v, "00")
                If IsDBNull(Rs5.Fields(OTEXPN).Value) = False AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        v = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        v = 11
                    End If
                End If
            Next v
            ' If all ten slots hold other numbers, nothing is written and this Update commits no
            ' change.
            Rs5.Update()
            ' TSHQTY is rebuilt as the sum of all ten BQ fields after the slot change is
            ' committed, and it is then committed by a second Update.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Update()
            ' QTYCHK and TEMPI are reset once the quantity has been booked onto the item.
            QTYCHK = 0
            TEMPI = "N"
        End If

    End Sub

End Class
