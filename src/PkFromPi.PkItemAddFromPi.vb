' Fills a packing-list entry from an item record and appends it to the packing table. It first
' seeks the item in Rs5 by record number RECN, using either the ITMREC index or the composite FCTY
' index (factory ExpTableStru.MFA plus RECN). It copies the item's text fields into the form and
' turns the six numeric entry boxes Text10–Text15 into numbers. It then adds one Rs1 row from
' those numbers, the carton option buttons and the copied text, and adds to the shared running
' totals TTPKG, TTGW and TTMEA. Last, it re-seeks the Rs5 item and records the packed quantity
' under packing number ExpTableStru.PKNO in one of ten PKnn/BQnn slot pairs, then recalculates
' TSHQTY.
Imports ADODB
Partial Public Class PkFromPi
    Inherits Form

    Public Sub PkItemAddFromPi()
        ' These shared flags steer the later branches. With Para "PKAD", Para2 "AD" and TXT1SHOW
        ' "1", the row is numbered from RecordCount + 1, the "IN" blocks that renumber existing
        ' rows are skipped, and the block at 196 runs.
        Para = "PKAD"
        Para2 = "AD"
        TXT1SHOW = "1"
        Dim xxi1 As Integer

        ' Seek needs the index chosen first, so Index is set after Requery refreshes the
        ' recordset. Seek option 1 is adSeekFirstEQ and lands on the first exact match. Under FCTY
        ' the key is the pair (factory, record number), so RECN alone is not enough there.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), 1)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
        End If
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' CSREC falls back to the item's own ITMREC when it is Null, so Text118 always gets a
        ' value.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If

        Text119.Text = Rs5.Fields("NBR").Value
        Text120.Text = Rs5.Fields("OURNBR").Value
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

        ' Text123, Text124, Text128 and Text171 are cleared rather than read from Rs5. None of
        ' them is written to Rs1 later.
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

        ' QUP is held in ExpTableStru.MQUP instead of a text box and is written to the new row's
        ' QUP field at 433.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value

        ' Both branches normalise Text10–Text15 the same way: a blank box becomes 0, and anything
        ' else goes through CDbl. CDbl throws on text that is not numeric, so bad input stops the
        ' method before any row is added. IPK1 is set only when Text10 holds a value.
        If ((MORE = "N") And (TXT1SHOW = "2")) Then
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


        ' Everything below, including the Rs1 insert and the Rs5 quantity update, runs only when
        ' TXT1SHOW is "1".
        If TXT1SHOW = "1" Then
            ' In insert mode, every row whose ITMREC is above PKREC moves up by one, freeing PKREC
            ' + 1 for the new row. The walk starts at the last row and goes backward, so each
            ' number moves into a slot the row above has already left.
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do While Rs1.Fields("ITMREC").Value > PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop

            End If

            ' The new row is prefilled so that no column stays Null. Type 202 is ADO's adVarWChar,
            ' and those columns get ""; every other column gets 0. The steps below then overwrite
            ' only what applies.
            Rs1.AddNew()
            Dim xx As Integer
            For xx = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(xx).Type = 202 Then
                    Rs1.Fields(xx).Value = ""
                Else
                    Rs1.Fields(xx).Value = 0
                End If

            Next

            ' Text10 is the first carton number and Text11 the last one of a range. When a first
            ' carton is given, LASTPKG tracks the highest carton number seen, using Text11 when a
            ' range is given, except in insert mode.
            If Text10.Text <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
                If Text11.Text = 0 Then
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = Text10.Text
                    End If

                Else
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = Text11.Text
                    End If

                End If

                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If

            ' For a range, the carton count is last - first + 1. If only the last number is given,
            ' first is set equal to it, so the count becomes 1. Example: cartons 5 to 8 with
            ' Text12 = 12 give CTN1 = 4, Q = 48, PKITMQTY = 48, and TTPKG grows by 4.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    Text10.Text = Text11.Text
                End If

                Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = Text11.Text
                End If

                TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
            Else
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text

                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If

                PKITMQTY = Text12.Text
            End If

            ' The first checked option, in this order, chooses the CTN code. Options 5 and 6 leave
            ' PKTYPE as it was already set. Option 8 adds an "M" to its code when MORE is "Y".
            If OptItem7.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M7"
            ElseIf OptItem5.Checked = True Then
                Rs1.Fields("CTN").Value = "4M5"
            ElseIf OptItem6.Checked = True Then
                Rs1.Fields("CTN").Value = "4M6"
            ElseIf OptItem8.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "P"
                If MORE = "Y" Then
                    Rs1.Fields("CTN").Value = "5PM"
                Else
                    Rs1.Fields("CTN").Value = "5P"
                End If

            ElseIf OptItem0.Checked = True Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "1O0"
            ElseIf OptItem1.Checked = True Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O1"
            ElseIf OptItem2.Checked = True Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O2"
            ElseIf OptItem3.Checked = True Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O3"
            ElseIf OptItem4.Checked = True Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "3O4"
            Else
                Rs1.Fields("PKTYPE").Value = ""
            End If

            ' SQ is the quantity per carton, while Q above is the quantity for the whole range.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If

            ' Net weight is per carton; TNW multiplies it by the carton count. Example: 4 cartons
            ' at 10.5 give TNW = 42. No running total is kept for net weight.
            If Text13.Text <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If

            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If

            ' Gross weight follows the same rule as net weight and is also added to TTGW, so TTGW
            ' sums TGW over every row added.
            If Text14.Text <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            ' When ExpTableStru.FRTCAC is "2", the per-carton measurement is rounded to 4
            ' decimals; otherwise it is rounded to 2. Rounding happens before the multiply.
            ' Example: 0.12345 over 4 cartons gives TMEA 0.1235 × 4 = 0.494 with 4 decimals, or
            ' 0.12 × 4 = 0.48 with 2. TTMEA gets the same product.
            If Text15.Text <> 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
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

            ' The tail text is kept in the shared PkTailChr whether or not it is blank.
            PkTailChr = Text16.Text
            ' HSCODE is written only for case type "RT" with a non-blank Text17; otherwise it
            ' keeps the "" or 0 from the prefill.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If

            ' The item fields are taken from the text boxes filled earlier, not from Rs5, so any
            ' edits made in those boxes reach the new row. RCN links the row back to the item's
            ' ITMREC.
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
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"
            ' Because Para is "PKAD", the row and its carton index are numbered RecordCount + 1.
            ' The PKREC + 1 branch goes with the renumbering done at 197.
            If (Para = "PKAD") Or (Para2 = "AD") Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If

            Rs1.Fields("CFTCBM").Value = MainItemMea
            ' The row is committed here, before Rs5 is touched, so a failure in the slot update
            ' below leaves the packing row already saved.
            Rs1.Update()
            ' After an insert, PKREC moves forward so that the next insert lands right after this
            ' row.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If

            End If

            ' In add mode, QTYCHK repeats the row's total quantity (Q); it is the amount booked
            ' against the item below.
            xxi1 = 1 : If Para2 = "AD" Then
                If Text11.Text <> 0 Then
                    QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Else
                    QTYCHK = Text12.Text
                End If
            End If

            ' Rs5 is requeried and sought again so the cursor is back on the same item before its
            ' slot fields are edited.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), 1)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
            End If

            ' Slots PKnn/BQnn (nn = 01 to 10) pair a packing number with the quantity packed under
            ' it. A slot already holding PKNO has QTYCHK added to its quantity. An empty slot
            ' reached before any match is claimed instead. Setting xxi1 to 11 ends the loop after
            ' the first hit. Example: PK01 = other, PK02 empty gives PK02 = PKNO and BQ02 =
            ' QTYCHK. If all ten slots hold other numbers, nothing is recorded.
            VOTP1 = "N"
            For xxi1 = 1 To 10
                OTEXPN = "PK" & Format(xxi1, "00")
                BB = "BQ" & Format(xxi1, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        xxi1 = 11
                    End If

                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        xxi1 = 11
                    End If

                End If

            Next

            ' The slot changes are saved first. TSHQTY is then set to the sum of BQ01 to BQ10 and
            ' saved with a second Update, so it reflects the quantity just added.
            Rs5.Update()
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Update()
            ' QTYCHK is reset so that a later call cannot add this quantity to the item a second
            ' time.
            QTYCHK = 0
            TEMPI = "N"
        End If

    End Sub


End Class
