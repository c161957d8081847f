' Turns the package-entry boxes on this form into a new packing-list row in Rs1, using the source
' item record that Rs5 is positioned on. PkPkgCount derives the package count from the start and
' end numbers, and it relies on those boxes already holding numbers. The main path starts by
' normalising six numeric boxes and then copies the Rs5 item into display boxes. Depending on
' TXT1SHOW, it then either writes a full item row and books its quantity back into one of the
' item's ten PK/BQ slots, or writes a description-only row. Shared form state such as TTPKG, TTGW,
' TTMEA and LASTPKG builds up across calls. RECN, MFA and NowIndexRs5 must be set before the call
' so Rs5 can be sought.
Partial Public Class PkStmOneScreen
    Inherits Form

    ''' <summary>
    ''' TXT1SHOW chooses the path: "1" appends an item row and books its quantity on the Rs5 item,
    ''' and any other value appends a description-only row or marks an existing one. Both paths add
    ''' to the running totals TTPKG, TTGW and TTMEA, so calling it twice for the same entry counts
    ''' those packages twice.
    ''' </summary>
    Sub PkPartsMainTopkg()
        ' x1 is the offset added to PKREC when a description row is numbered outside the append
        ' modes.
        Dim x1 As Integer
        ' Both mode flags are set before any branch reads them. Later tests on Para and Para2
        ' choose between appending after the existing rows (PKAD/AD) and inserting after PKREC
        ' (IN).
        ProSinMdl01.Para = "PKAD"
        Para2 = "AD"
        x1 = 1

        ' Ffo runs from 0 to 5, so the built name addresses Text10 through Text15 in PanelRs1Pk.
        ' These hold the start number, end number, per-package quantity, net weight, gross weight
        ' and measurement.
        Dim Ffo As Integer = 0

        Do
            ' Blank or non-numeric entries become 0, and numeric ones are rewritten through CDbl,
            ' so "12.50" comes back as "12.5". This lets every later CDbl on these six boxes
            ' convert without raising an exception.
            If Trim(PanelRs1Pk.Controls("Text1" & Ffo).Text) <> "" Then
                If IsNumeric(PanelRs1Pk.Controls("Text1" & Ffo).Text) = False Then
                    PanelRs1Pk.Controls("Text1" & Ffo).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & Ffo).Text = CDbl(PanelRs1Pk.Controls("Text1" & Ffo).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & Ffo).Text = 0
            End If
            Ffo = Ffo + 1
        Loop Until Ffo > 5

        ' Para2 was just set to AD, so QTYCHK is computed here. With start 3, end 7 and 12 per
        ' package it is 5 × 12 = 60, and with no end number it is simply the Text12 value. QTYCHK
        ' is what gets booked into the item's BQ slot further down.
        If Para2 = "AD" Then
            If CDbl(Text11.Text) <> 0 Then
                QTYCHK = PkPkgCount() * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
            End If
        End If

        ' Requery reruns the query, so the cursor must be sought again. The key is either the item
        ' record number alone or the two-part FCTY index key built from MFA and RECN, depending on
        ' which index NowIndexRs5 names.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"

            Rs5.Seek(New Object() {MFA, RECN})
        End If
        ' Source fields go into display boxes, which are later copied into the Rs1 row. Nullable
        ' columns become "" instead of DBNull, and Text123, Text124, Text128 and Text171 are
        ' cleared.
        Text1147.Text = Rs5("ITMREC").Value

        ' With no CSREC, the item record number is used instead, so Text118 still carries an
        ' identifier.
        If IsDBNull(Rs5("CSREC").Value) Then
            Text118.Text = Rs5("ITMREC").Value
        Else
            Text118.Text = Rs5("CSREC").Value
        End If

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

        ' The four groups of ten description lines, DES, DESP, DESC and DESE, map in order onto
        ' Text130 through Text169.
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
        ' Text172 carries the item's FCTY value, or "" when absent, into the new row's FCTY
        ' column.
        If IsDBNull(Rs5("FCTY").Value) = False Then
            Text172.Text = Rs5("FCTY").Value
        Else
            Text172.Text = ""
        End If


        ' MQUP holds the item's QUP value until the new row is written.
        MQUP = Rs5("QUP").Value
        ' Blank boxes become 0 and filled ones are re-parsed. IPK1 takes the start number only
        ' when Text10 had text and keeps its previous value otherwise. The loop at the top already
        ' replaced non-numeric text, so these CDbl calls receive numbers.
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
        ' The TXT1SHOW "1" branch writes a full item row with quantities; the Else branch handles
        ' rows that only carry description text.
        If TXT1SHOW = "1" Then
            ' In IN mode, every row numbered above PKREC moves up by one to open the slot after
            ' PKREC. The loop walks backwards from the last row so each number moves into a slot
            ' that has already been vacated, and no two rows hold the same number partway through.
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do While Rs1("ITMREC").Value > PKREC
                    Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop

            End If
            ' Each field of the new row is first set to "" when its type is 202, the ADO
            ' variable-length Unicode string type, and to 0 otherwise. Columns not assigned below
            ' therefore hold an empty value instead of null.
            Rs1.AddNew()
            For I As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If

            Next

            ' PK1 holds the start number with the "NO." prefix in S1. Outside IN mode, LASTPKG
            ' becomes the end number when one exists, otherwise the start number.
            If CDbl(Text10.Text) <> 0 Then
                Rs1("PK1").Value = Text10.Text
                Rs1("S1").Value = "NO."
                If CDbl(Text11.Text) = 0 Then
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

                Rs1("PKTYPE").Value = ""
            Else
                Rs1("PK1").Value = 0
                Rs1("S1").Value = ""
            End If
            ' With an end number, the row covers a range. Start 3, end 7 and 12 per package give
            ' PK2 7, CTN1 5 and Q 60, and TTPKG grows by 5. With an end but no start, PK1 copies
            ' the end number and PkPkgCount returns 1.
            If CDbl(Text11.Text) <> 0 Then
                Rs1("PK2").Value = Text11.Text
                Rs1("S2").Value = "-"
                Rs1("A1").Value = "@"
                If CDbl(Text10.Text) = 0 Then
                    Rs1("PK1").Value = Text11.Text
                End If
                Rs1("Q").Value = PkPkgCount() * CDbl(Text12.Text)
                Rs1("CTN1").Value = PkPkgCount()
                PKITMQTY = PkPkgCount() * CDbl(Text12.Text)
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                TTPKG = TTPKG + PkPkgCount()
            Else
                ' Without an end number, Q is the entered quantity itself. The row counts as one
                ' package only when a start number exists, so a row with neither number adds
                ' nothing to TTPKG.
                Rs1("PK2").Value = 0
                Rs1("S2").Value = ""
                Rs1("A1").Value = ""
                Rs1("Q").Value = Text12.Text
                If CDbl(Text10.Text) <> 0 Then
                    Rs1("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Text12.Text
            End If

            ' The first checked option decides PKTYPE and the CTN code. OptItem5 and OptItem6 set
            ' only CTN, and when no option is checked CTN keeps the initial value from the field
            ' loop.
            If OptItem7.Checked = True Then
                Rs1("PKTYPE").Value = "M"
                Rs1("CTN").Value = "4M7"
            ElseIf OptItem5.Checked = True Then
                Rs1("CTN").Value = "4M5"
            ElseIf OptItem6.Checked = True Then
                Rs1("CTN").Value = "4M6"
            ElseIf OptItem8.Checked = True Then
                Rs1("PKTYPE").Value = "P"
                If MORE = "Y" Then
                    Rs1("CTN").Value = "5PM"
                Else
                    Rs1("CTN").Value = "5P"
                End If
            ElseIf OptItem0.Checked = True Then
                Rs1("PKTYPE").Value = ""
                Rs1("CTN").Value = "1O0"
            ElseIf OptItem1.Checked = True Then
                Rs1("PKTYPE").Value = ""
                Rs1("CTN").Value = "2O1"
            ElseIf OptItem2.Checked = True Then
                Rs1("PKTYPE").Value = ""
                Rs1("CTN").Value = "2O2"
            ElseIf OptItem3.Checked = True Then
                Rs1("PKTYPE").Value = ""
                Rs1("CTN").Value = "2O3"
            ElseIf OptItem4.Checked = True Then
                Rs1("PKTYPE").Value = ""
                Rs1("CTN").Value = "3O4"
            Else
                Rs1("PKTYPE").Value = ""
            End If

            If CDbl(Text12.Text) <> 0 Then
                Rs1("SQ").Value = Text12.Text
            Else
                Rs1("SQ").Value = 0
            End If


            ' NW and GW are per-package values, while TNW and TGW cover the whole range; for
            ' example, 5 packages at 2.5 gross give TGW 12.5. Of these, only the gross weight is
            ' added to the running TTGW.
            If CDbl(Text13.Text) <> 0 Then
                Rs1("NW").Value = Text13.Text
                If CDbl(Text11.Text) <> 0 Then
                    Rs1("TNW").Value = PkPkgCount() * CDbl(Text13.Text)
                Else
                    Rs1("TNW").Value = Text13.Text
                End If

            Else
                Rs1("NW").Value = 0
                Rs1("TNW").Value = 0
            End If

            If CDbl(Text14.Text) <> 0 Then
                Rs1("GW").Value = Text14.Text
                If CDbl(Text11.Text) <> 0 Then
                    Rs1("TGW").Value = PkPkgCount() * CDbl(Text14.Text)
                    TTGW = TTGW + PkPkgCount() * CDbl(Text14.Text)
                Else
                    Rs1("TGW").Value = Text14.Text
                    TTGW = TTGW + CDbl(Text14.Text)
                End If
            Else
                Rs1("GW").Value = 0
                Rs1("TGW").Value = 0

            End If
            ' FRTCAC "2" keeps four decimals of the measurement, and any other value keeps two. So
            ' 0.123456 is stored as 0.1235 or 0.12, and over 5 packages TMEA becomes 0.6175 or
            ' 0.6. Rounding happens before the multiply, so TMEA is the package count times the
            ' stored MEA.
            If CDbl(Text15.Text) <> 0 Then
                If FRTCAC = "2" Then
                    Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If CDbl(Text11.Text) <> 0 Then
                        Rs1("TMEA").Value = PkPkgCount() * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + PkPkgCount() * Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If CDbl(Text11.Text) <> 0 Then
                        Rs1("TMEA").Value = PkPkgCount() * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + PkPkgCount() * Math.Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If
                End If
            Else
                Rs1("MEA").Value = 0
                Rs1("TMEA").Value = 0
            End If

            If Trim(Text16.Text) <> "" Then
                Rs1("PKTL").Value = Text16.Text
            Else
                Rs1("PKTL").Value = ""
            End If

            ' PkTailChr is set from Text16 even when it is blank, unlike PKTL, which is written as
            ' "" in that case.
            PkTailChr = Text16.Text

            ' HSCODE is written only for RT cases and only when Text17 has text; otherwise it
            ' keeps the initial value.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If

            End If
            ' The identity and description boxes filled from Rs5 above are copied column for
            ' column into the new row.
            Rs1("RCN").Value = Text1147.Text    '!放行單項次
            Rs1("CSREC").Value = Text118.Text
            Rs1("NBR").Value = Text119.Text    '!NBR
            Rs1("OURNBR").Value = Text120.Text
            Rs1("PINBR").Value = Text121.Text
            Rs1("FCTYNBR").Value = Text122.Text
            Rs1("BRAND").Value = Text125.Text
            Rs1("MODELA").Value = Text126.Text
            Rs1("MODELB").Value = Text127.Text
            Rs1("YEA").Value = Text129.Text
            Rs1("DES1").Value = Text130.Text
            Rs1("DES2").Value = Text131.Text
            Rs1("DES3").Value = Text132.Text
            Rs1("DES4").Value = Text133.Text
            Rs1("DES5").Value = Text134.Text
            Rs1("DES6").Value = Text135.Text
            Rs1("DES7").Value = Text136.Text
            Rs1("DES8").Value = Text137.Text
            Rs1("DES9").Value = Text138.Text
            Rs1("DES10").Value = Text139.Text
            Rs1("DESP1").Value = Text140.Text
            Rs1("DESP2").Value = Text141.Text
            Rs1("DESP3").Value = Text142.Text
            Rs1("DESP4").Value = Text143.Text
            Rs1("DESP5").Value = Text144.Text
            Rs1("DESP6").Value = Text145.Text
            Rs1("DESP7").Value = Text146.Text
            Rs1("DESP8").Value = Text147.Text
            Rs1("DESP9").Value = Text148.Text
            Rs1("DESP10").Value = Text149.Text
            Rs1("DESC1").Value = Text150.Text
            Rs1("DESC2").Value = Text151.Text
            Rs1("DESC3").Value = Text152.Text
            Rs1("DESC4").Value = Text153.Text
            Rs1("DESC5").Value = Text154.Text
            Rs1("DESC6").Value = Text155.Text
            Rs1("DESC7").Value = Text156.Text
            Rs1("DESC8").Value = Text157.Text
            Rs1("DESC9").Value = Text158.Text
            Rs1("DESC10").Value = Text159.Text

            Rs1("DESE1").Value = Text160.Text
            Rs1("DESE2").Value = Text161.Text
            Rs1("DESE3").Value = Text162.Text
            Rs1("DESE4").Value = Text163.Text
            Rs1("DESE5").Value = Text164.Text
            Rs1("DESE6").Value = Text165.Text

            Rs1("DESE7").Value = Text166.Text
            Rs1("DESE8").Value = Text167.Text
            Rs1("DESE9").Value = Text168.Text
            Rs1("DESE10").Value = Text169.Text
            Rs1("QUP").Value = MQUP    '!數量單位用來抓取BQ欄位屬性供清點用
            Rs1("UNIT").Value = Text170.Text    '!放行單原單位

            ' PIODNB and OTR5 come from the form state PINO and DEPTCODE, and every item row
            ' written here gets SHMK "D".
            Rs1("PIODNB").Value = PINO
            Rs1("FCTY").Value = Text172.Text
            Rs1("OTR5").Value = DEPTCODE
            Rs1("SHMK").Value = "D"

            ' With either append flag set, the row is numbered RecordCount + 1 in both ITMREC and
            ' CTNIDX, placing it after the rows already counted. Otherwise it takes the slot after
            ' PKREC that the shift loop freed.
            If ProSinMdl01.Para = "PKAD" Or Para2 = "AD" Then
                Rs1("ITMREC").Value = Rs1.RecordCount + 1
                Rs1("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1("ITMREC").Value = PKREC + 1
                Rs1("CTNIDX").Value = PKREC + 1
            End If
            Rs1("CFTCBM").Value = MainItemMea
            Rs1.Update()
            ' After an insert, PKREC advances so that the next inserted row lands after this one.
            If ProSinMdl01.Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            ' Rs5 is requeried and sought again on the same key as before, so the quantity is
            ' booked on a fresh copy of the source item after Rs1 was written.
            If (NowIndexRs5 = "ITMREC") Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {MFA, RECN})
            End If

            ' PK01 to PK10 hold package numbers and BQ01 to BQ10 their quantities. The loop stops
            ' at the first slot matching PKNO, adding QTYCHK to it, or at the first blank slot,
            ' which it claims. Setting KB to 11 makes the next step pass 10. Example: with PK01
            ' "A", PK02 "B" and PK03 blank, PKNO "B" with QTYCHK 60 adds 60 to BQ02, while PKNO
            ' "C" writes "C" and 60 into slot 3. If all ten slots hold other values, nothing is
            ' booked.
            VOTP1 = "N"
            For KB As Integer = 1 To 10
                OTEXPN = "PK" & Format(KB, "00")

                BB = "BQ" & Format(KB, "00")

                If IsDBNull(Rs5.Fields(OTEXPN).Value) = False AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        KB = 11
                    End If
                Else

                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        KB = 11
                    End If
                End If
            Next
            Rs5.Update()
            ' TSHQTY is recomputed as the sum of the ten BQ slots so it includes the new booking.
            ' MEMK is cleared and BQ18 to BQ20 are reset to 0 before the second Update.
            Rs5("TSHQTY").Value = Rs5("BQ01").Value + Rs5("BQ02").Value + Rs5("BQ03").Value + Rs5("BQ04").Value + Rs5("BQ05").Value + Rs5("BQ06").Value + Rs5("BQ07").Value + Rs5("BQ08").Value + Rs5("BQ09").Value + Rs5("BQ10").Value
            Rs5("MEMK").Value = ""
            Rs5("BQ20").Value = 0
            Rs5("BQ19").Value = 0
            Rs5("BQ18").Value = 0
            Rs5.Update()

            ' QTYCHK and TEMPI are reset once the quantity is booked; QTYCHK is computed again at
            ' the start of each call.
            QTYCHK = 0
            TEMPI = "N"
            If (NETORSIN <> "NET1" And NETORSIN <> "SIN") Then

            Else

            End If
        Else
            ' When all ten description boxes are blank, no row is added. If OptItem8 is checked,
            ' an existing row is marked NMK "L" instead: the last row in append mode, or the row
            ' at PKREC in IN mode.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                If ProSinMdl01.Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Rs1("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Not Rs1.EOF Then
                            Rs1("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                End If
            Else
                ' In IN mode, later rows shift up as in the item branch, walking backwards from
                ' the last row, and their CTNIDX is rewritten from the new ITMREC.
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Rs1("ITMREC").Value > PKREC
                        Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                        Rs1("CTNIDX").Value = Rs1("ITMREC").Value + 1
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop


                End If

                ' Description rows use the same start/end package logic as item rows but carry no
                ' quantity: Q and SQ are set to 0 below.
                Rs1.AddNew()

                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next

                If CDbl(Text10.Text) <> 0 Then
                    Rs1("PK1").Value = Text10.Text
                    Rs1("S1").Value = "NO."
                    If CDbl(Text11.Text) = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text10.Text)
                        End If
                    End If
                Else
                    Rs1("PK1").Value = 0
                    Rs1("S1").Value = ""
                End If
                If CDbl(Text11.Text) <> 0 Then
                    Rs1("PK2").Value = Text11.Text
                    Rs1("S2").Value = "-"
                    Rs1("A1").Value = "@"
                    If CDbl(Text10.Text) = 0 Then
                        Rs1("PK1").Value = Text11.Text
                    End If
                    Rs1("CTN1").Value = PkPkgCount()
                    TTPKG = TTPKG + PkPkgCount()
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text)
                    End If
                Else
                    Rs1("PK2").Value = 0
                    Rs1("S2").Value = ""
                    Rs1("A1").Value = ""
                    If CDbl(Text10.Text) <> 0 Then
                        Rs1("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If

                Rs1("Q").Value = 0    '!'放行單項數量
                Rs1("SQ").Value = 0
                If CDbl(Text13.Text) <> 0 Then
                    Rs1("NW").Value = Text13.Text
                    If CDbl(Text11.Text) <> 0 Then
                        ' Totals here multiply by end − start + 1 directly; for example, start 3,
                        ' end 7 and net 2 give TNW 10.
                        Rs1("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1("NW").Value = 0
                    Rs1("TNW").Value = 0
                End If

                If CDbl(Text14.Text) <> 0 Then
                    Rs1("GW").Value = Text14.Text
                    If CDbl(Text11.Text) <> 0 Then
                        TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        Rs1("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Text14.Text)
                        Rs1("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1("GW").Value = 0
                    Rs1("TGW").Value = 0

                End If
                If CDbl(Text15.Text) <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If CDbl(Text11.Text) <> 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If CDbl(Text11.Text) <> 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)

                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1("MEA").Value = 0
                    Rs1("TMEA").Value = 0
                End If

                If Trim(Text16.Text) <> "" Then
                    Rs1("PKTL").Value = Text16.Text
                Else
                    Rs1("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If CaseType = "RT" Then
                    Rs1("HSCODE").Value = Text17.Text
                End If
                ' The ten boxes Text18 to Text117 fill the same line numbers in all four
                ' description groups, so DES, DESP, DESC and DESE hold identical text for this
                ' row.
                Rs1("DES1").Value = Text18.Text ''放行單英文品名
                Rs1("DES2").Value = Text19.Text
                Rs1("DES3").Value = Text110.Text
                Rs1("DES4").Value = Text111.Text
                Rs1("DES5").Value = Text112.Text
                Rs1("DES6").Value = Text113.Text
                Rs1("DES7").Value = Text114.Text
                Rs1("DES8").Value = Text115.Text
                Rs1("DES9").Value = Text116.Text
                Rs1("DES10").Value = Text117.Text ''放行單英文品名

                Rs1("DESP1").Value = Text18.Text
                Rs1("DESP2").Value = Text19.Text
                Rs1("DESP3").Value = Text110.Text
                Rs1("DESP4").Value = Text111.Text
                Rs1("DESP5").Value = Text112.Text
                Rs1("DESP6").Value = Text113.Text
                Rs1("DESP7").Value = Text114.Text
                Rs1("DESP8").Value = Text115.Text
                Rs1("DESP9").Value = Text116.Text
                Rs1("DESP10").Value = Text117.Text

                Rs1("DESC1").Value = Text18.Text
                Rs1("DESC2").Value = Text19.Text
                Rs1("DESC3").Value = Text110.Text
                Rs1("DESC4").Value = Text111.Text
                Rs1("DESC5").Value = Text112.Text
                Rs1("DESC6").Value = Text113.Text
                Rs1("DESC7").Value = Text114.Text
                Rs1("DESC8").Value = Text115.Text
                Rs1("DESC9").Value = Text116.Text
                Rs1("DESC10").Value = Text117.Text
                Rs1("DESE1").Value = Text18.Text
                Rs1("DESE2").Value = Text19.Text
                Rs1("DESE3").Value = Text110.Text
                Rs1("DESE4").Value = Text111.Text
                Rs1("DESE5").Value = Text112.Text
                Rs1("DESE6").Value = Text113.Text
                Rs1("DESE7").Value = Text114.Text
                Rs1("DESE8").Value = Text115.Text
                Rs1("DESE9").Value = Text116.Text
                Rs1("DESE10").Value = Text117.Text

                ' With OptItem8 checked, the row gets NMK "Y" and CTN "5PDES"; any other choice
                ' gives NMK "L" and "4MDES".
                If OptItem8.Checked = True Then
                    Rs1("NMK").Value = "Y"
                    Rs1("CTN").Value = "5PDES"
                Else
                    Rs1("NMK").Value = "L"
                    Rs1("CTN").Value = "4MDES"
                End If

                ' The append modes number the row after RecordCount; otherwise the row takes PKREC
                ' + x1.
                If ProSinMdl01.Para = "PKAD" Or Para2 = "AD" Then
                    Rs1("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    Rs1("ITMREC").Value = PKREC + x1
                    Rs1("CTNIDX").Value = PKREC + x1
                    x1 = x1 + 1
                End If
                Rs1.Update()
                ' In IN mode, PKREC advances so the next inserted row follows this one.
                If Para2 = "IN" Then PKREC = PKREC + 1
                If OptItem8.Checked = True Then
                    If MORE = "N" Then
                    Else
                        If Para2 = "IN" Then

                        Else
                        End If
                    End If
                Else

                    If Para2 = "IN" Then

                    Else
                        If NETORSIN = "BIG" And TutorStatus = "Y" Then
                        End If

                    End If
                End If

            End If

        End If

    End Sub

    ' Package count for a line with an end number; with no start number it is one package.
    Private Function PkPkgCount() As Double
        ' Start 3 and end 7 give 7 − 3 + 1 = 5, and a start of 0 gives 1 whatever the end. Each
        ' caller in this file checks that Text11 is non-zero first. Both boxes must already hold
        ' numbers, or CDbl raises an exception.
        If CDbl(Text10.Text) = 0 Then
            Return 1
        End If
        Return CDbl(Text11.Text) - CDbl(Text10.Text) + 1
    End Function

End Class
