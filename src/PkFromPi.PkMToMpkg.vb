' Adds one packing-list line to the Rs1 recordset from what is typed on the form. It first turns
' the six carton, quantity, weight and measure boxes (Text10 to Text15) into numbers. It then
' reads the current item record from Rs5 into the form's item boxes and builds a new Rs1 row from
' them. When TXT1SHOW is "1", the row carries the item's details and quantities, and the item
' record's PK01–PK10 / BQ01–BQ10 slot pairs are credited with this line's quantity. Otherwise the
' row is a description-only line built from Text18 to Text117, or, if those boxes are all blank,
' the last row is only marked. TTPKG, TTGW, TTMEA and LASTPKG are shared running values that each
' call adds to or overwrites, and QTYCHK carries the line quantity from the top of the method to
' the slot update and is reset there.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form
    Public Sub PkMToMpkg()
        ' Sets the shared mode fields that the numbering and LASTPKG branches below test; with
        ' Para2 "AD", LASTPKG follows this line's own carton numbers.
        Para = "PKAD" : Para2 = "AD"
        Dim I As Integer = 1
        For Z As Integer = 0 To 5
            ' The controls are looked up by name, so Z = 0..5 reaches Text10 to Text15; a blank or
            ' non-numeric entry becomes 0, and a numeric one is rewritten in its CDbl form (for
            ' example "007" becomes "7"), so the CDbl calls later on these boxes all see numbers.
            If Trim(PanelRs1Pk.Controls("Text1" & CStr(Z)).Text) <> "" Then
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & CStr(Z)).Text) Then
                    PanelRs1Pk.Controls("Text1" & CStr(Z)).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & CStr(Z)).Text = CDbl(PanelRs1Pk.Controls("Text1" & CStr(Z)).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & CStr(Z)).Text = 0
            End If
        Next Z
        ' A line with only an end carton starts and ends at that carton, so it counts as one.
        If CDbl(Text10.Text) = 0 Then Text10.Text = Text11.Text
        ' QTYCHK is the line's total quantity: carton count times quantity per carton. For
        ' example, cartons 5 to 8 with 12 per carton give (8 − 5 + 1) × 12 = 48; with no end
        ' carton it is just the per-carton quantity.
        If Para2 = "AD" Then If CDbl(Text11.Text) <> 0 Then QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) Else QTYCHK = Text12.Text
        ' The recordset is requeried before seeking so the item record is read fresh; it is found
        ' either by RECN alone on the ITMREC index or by the pair ExpTableStru.MFA and RECN on the
        ' FCTY index, following whichever index NowIndexRs5 names.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC" : Rs5.Seek(CDbl(RECN))
        Else
            Rs5.Requery() : Rs5.Index = "FCTY" : Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
        End If
        ' The item's key fields are copied into the form boxes; CSREC falls back to ITMREC when it
        ' is null, and the Rs1 row later takes RCN and CSREC from these boxes.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        If IsDBNull(Rs5.Fields("CSREC").Value) Then Text118.Text = Rs5.Fields("ITMREC").Value Else Text118.Text = Rs5.Fields("CSREC").Value
        Text119.Text = Rs5.Fields("NBR").Value : Text120.Text = Rs5.Fields("OURNBR").Value
        ' Nullable item fields are shown as empty text rather than passing DBNull to a text box.
        If IsDBNull(Rs5.Fields("PINBR").Value) Then Text121.Text = "" Else Text121.Text = Rs5.Fields("PINBR").Value
        If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then Text122.Text = "" Else Text122.Text = Rs5.Fields("FCTYNBR").Value
        ' Text123, Text124, Text128 and Text171 have no source field here and are cleared so
        ' values from a previous item do not linger.
        Text123.Text = "" : Text124.Text = ""
        If IsDBNull(Rs5.Fields("BRAND").Value) Then Text125.Text = "" Else Text125.Text = Rs5.Fields("BRAND").Value
        If IsDBNull(Rs5.Fields("MODELA").Value) Then Text126.Text = "" Else Text126.Text = Rs5.Fields("MODELA").Value
        If IsDBNull(Rs5.Fields("MODELB").Value) Then Text127.Text = "" Else Text127.Text = Rs5.Fields("MODELB").Value
        Text128.Text = "" : If IsDBNull(Rs5.Fields("YEA").Value) Then Text129.Text = "" Else Text129.Text = Rs5.Fields("YEA").Value
        ' The four sets of ten description fields (DES, DESP, DESC, DESE) are copied one-to-one
        ' into Text130 to Text169, in the same order that the Rs1 row reads them back from those
        ' boxes further down.
        Text130.Text = Rs5.Fields("DES1").Value : Text131.Text = Rs5.Fields("DES2").Value
        Text132.Text = Rs5.Fields("DES3").Value : Text133.Text = Rs5.Fields("DES4").Value
        Text134.Text = Rs5.Fields("DES5").Value : Text135.Text = Rs5.Fields("DES6").Value
        Text136.Text = Rs5.Fields("DES7").Value : Text137.Text = Rs5.Fields("DES8").Value
        Text138.Text = Rs5.Fields("DES9").Value : Text139.Text = Rs5.Fields("DES10").Value
        Text140.Text = Rs5.Fields("DESP1").Value : Text141.Text = Rs5.Fields("DESP2").Value
        Text142.Text = Rs5.Fields("DESP3").Value : Text143.Text = Rs5.Fields("DESP4").Value
        Text144.Text = Rs5.Fields("DESP5").Value : Text145.Text = Rs5.Fields("DESP6").Value
        Text146.Text = Rs5.Fields("DESP7").Value : Text147.Text = Rs5.Fields("DESP8").Value
        Text148.Text = Rs5.Fields("DESP9").Value : Text149.Text = Rs5.Fields("DESP10").Value
        Text150.Text = Rs5.Fields("DESC1").Value : Text151.Text = Rs5.Fields("DESC2").Value
        Text152.Text = Rs5.Fields("DESC3").Value : Text153.Text = Rs5.Fields("DESC4").Value
        Text154.Text = Rs5.Fields("DESC5").Value : Text155.Text = Rs5.Fields("DESC6").Value
        Text156.Text = Rs5.Fields("DESC7").Value : Text157.Text = Rs5.Fields("DESC8").Value
        Text158.Text = Rs5.Fields("DESC9").Value : Text159.Text = Rs5.Fields("DESC10").Value
        Text160.Text = Rs5.Fields("DESE1").Value : Text161.Text = Rs5.Fields("DESE2").Value
        Text162.Text = Rs5.Fields("DESE3").Value : Text163.Text = Rs5.Fields("DESE4").Value
        Text164.Text = Rs5.Fields("DESE5").Value : Text165.Text = Rs5.Fields("DESE6").Value
        Text166.Text = Rs5.Fields("DESE7").Value : Text167.Text = Rs5.Fields("DESE8").Value
        Text168.Text = Rs5.Fields("DESE9").Value : Text169.Text = Rs5.Fields("DESE10").Value
        Text170.Text = Rs5.Fields("UNIT").Value
        Text171.Text = ""

        If Not IsDBNull(Rs5.Fields("FCTY").Value) Then Text172.Text = Rs5.Fields("FCTY").Value Else Text172.Text = ""
        ' The item's QUP value is kept in ExpTableStru.MQUP and written to the new row's QUP field
        ' further down.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value
        If MORE = "N" And TXT1SHOW = "2" Then
            ' In a single-line If, every statement after Else up to the end of the line belongs to
            ' the Else part, so IPK1 takes the start carton only when Text10 is not blank.
            If Trim(Text10.Text) = "" Then Text10.Text = CStr(0) Else Text10.Text = CDbl(Text10.Text) : IPK1 = CDbl(Text10.Text)
            If Trim(Text11.Text) = "" Then Text11.Text = CStr(0) Else Text11.Text = CDbl(Text11.Text)
            If Trim(Text12.Text) = "" Then Text12.Text = CStr(0) Else Text12.Text = CDbl(Text12.Text)
            If Trim(Text13.Text) = "" Then Text13.Text = CStr(0) Else Text13.Text = CDbl(Text13.Text)
            If Trim(Text14.Text) = "" Then Text14.Text = CStr(0) Else Text14.Text = CDbl(Text14.Text)
            If Trim(Text15.Text) = "" Then Text15.Text = CStr(0) Else Text15.Text = CDbl(Text15.Text)
        Else
            If Trim(Text10.Text) = "" Then Text10.Text = CStr(0) Else Text10.Text = CDbl(Text10.Text) : IPK1 = CDbl(Text10.Text)
            If Trim(Text11.Text) = "" Then Text11.Text = CStr(0) Else Text11.Text = CDbl(Text11.Text)
            If Trim(Text12.Text) = "" Then Text12.Text = CStr(0) Else Text12.Text = CDbl(Text12.Text)
            If Trim(Text13.Text) = "" Then Text13.Text = CStr(0) Else Text13.Text = CDbl(Text13.Text)
            If Trim(Text14.Text) = "" Then Text14.Text = CStr(0) Else Text14.Text = CDbl(Text14.Text)
            If Trim(Text15.Text) = "" Then Text15.Text = CStr(0) Else Text15.Text = CDbl(Text15.Text)
        End If
        ' TXT1SHOW "1" builds a line tied to the item, with quantities and item details; any other
        ' value builds a description-only line from Text18 to Text117.
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
                Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveLast()
                While Rs1.Fields("ITMREC").Value > PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1 : Rs1.Update() : Rs1.MovePrevious()
                End While
            End If
            ' Every field of the new row is first given a default: type 202 (ADO's adVarWChar, a
            ' Unicode string) gets "", and any other type gets 0. This way fields not set below
            ' hold an empty value rather than null.
            Rs1.AddNew()
            For Z As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(Z).Type = 202 Then Rs1.Fields(Z).Value = "" Else Rs1.Fields(Z).Value = 0
            Next Z
            ' A non-zero start carton goes into PK1 with the "NO." prefix in S1. With Para2 "AD",
            ' LASTPKG becomes the end carton when one is given, otherwise the start carton.
            If CDbl(Text10.Text) <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text : Rs1.Fields("S1").Value = "NO."
                If CDbl(Text11.Text) = 0 Then
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text10.Text)
                Else
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0 : Rs1.Fields("S1").Value = ""
            End If  ' end - IF CDbL(TEXT10.TEXT)<>0 THEN
            ' A carton range fills PK2, the "-" separator and "@" marker, the carton count CTN1,
            ' and the total quantity Q. Cartons 5 to 8 give CTN1 = 4, and TTPKG grows by 4.
            If CDbl(Text11.Text) <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text : Rs1.Fields("S2").Value = "-" : Rs1.Fields("A1").Value = "@"
                If CDbl(Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Text11.Text
                Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) : Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
            Else
                ' With no end carton the line is a single carton: Q is the per-carton quantity,
                ' and CTN1 = 1 and TTPKG + 1 are applied only when a start carton exists. Both
                ' statements after Then on that line belong to the If, so when both boxes are 0,
                ' CTN1 keeps its default of 0.
                Rs1.Fields("PK2").Value = 0 : Rs1.Fields("S2").Value = "" : Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If CDbl(Text10.Text) <> 0 Then Rs1.Fields("CTN1").Value = 1 : TTPKG = TTPKG + 1
                PKITMQTY = Text12.Text
            End If  ' end - IF CDbL(TEXT11.TEXT)<>0 THEN
            ' The option buttons are tested in this order and the first checked one sets the CTN
            ' code and, for most of them, PKTYPE. OptItem5 and OptItem6 leave PKTYPE as already
            ' set, and OptItem8 gives "5PM" instead of "5P" when MORE is "Y".
            If OptItem7.Checked Then
                Rs1.Fields("PKTYPE").Value = "M" : Rs1.Fields("CTN").Value = "4M7"
            ElseIf OptItem5.Checked Then
                Rs1.Fields("CTN").Value = "4M5"
            ElseIf OptItem6.Checked Then
                Rs1.Fields("CTN").Value = "4M6"
            ElseIf OptItem8.Checked Then
                Rs1.Fields("PKTYPE").Value = "P" : If MORE = "Y" Then Rs1.Fields("CTN").Value = "5PM" Else Rs1.Fields("CTN").Value = "5P"
            ElseIf OptItem0.Checked Then
                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "1O0"
            ElseIf OptItem1.Checked Then
                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O1"
            ElseIf OptItem2.Checked Then
                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O2"
            ElseIf OptItem3.Checked Then
                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O3"
            ElseIf OptItem4.Checked Then
                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "3O4"
            Else
                Rs1.Fields("PKTYPE").Value = ""
            End If
            ' SQ holds the per-carton quantity, separate from the line total in Q.
            If CDbl(Text12.Text) <> 0 Then Rs1.Fields("SQ").Value = Text12.Text Else Rs1.Fields("SQ").Value = 0
            ' Net weight per carton goes to NW and the line total to TNW: for example, 4 cartons
            ' at 2.5 give TNW = 10. Unlike gross weight and measure, net weight is not added to a
            ' running total here.
            If CDbl(Text13.Text) <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text) Else Rs1.Fields("TNW").Value = Text13.Text
            Else
                Rs1.Fields("NW").Value = 0 : Rs1.Fields("TNW").Value = 0
            End If
            ' Gross weight follows the same per-carton/line-total split, and each line's TGW is
            ' also added to the shared running total TTGW.
            If CDbl(Text14.Text) <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text) : TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text) Else Rs1.Fields("TGW").Value = Text14.Text : TTGW = TTGW + CDbl(Text14.Text)
            Else
                Rs1.Fields("GW").Value = 0 : Rs1.Fields("TGW").Value = 0
            End If
            ' Measure is rounded to 4 decimals when ExpTableStru.FRTCAC is "2", otherwise to 2,
            ' before being multiplied by the carton count. With 2 decimals, 0.12345 becomes 0.12,
            ' and 4 cartons give TMEA 0.48. Math.Round rounds halves to even by default, so 0.125
            ' becomes 0.12.
            If CDbl(Text15.Text) <> 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) : TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) Else Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) : TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) Else Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                End If
            Else
                Rs1.Fields("MEA").Value = 0 : Rs1.Fields("TMEA").Value = 0
            End If
            ' The tail text is saved both on the row and in PkTailChr, so it stays available after
            ' the call.
            If Trim(Text16.Text) <> "" Then Rs1.Fields("PKTL").Value = Text16.Text Else Rs1.Fields("PKTL").Value = ""
            PkTailChr = Text16.Text
            ' For CaseType "RT" the HS code is written only when one is typed; otherwise the
            ' default "" from the field initialisation stays.
            If CaseType = "RT" Then If Trim(Text17.Text) <> "" Then Rs1.Fields("HSCODE").Value = Text17.Text
            ' The item details captured from Rs5 into the form boxes are now copied from those
            ' boxes onto the new packing row.
            Rs1.Fields("RCN").Value = Text1147.Text : Rs1.Fields("CSREC").Value = Text118.Text
            Rs1.Fields("NBR").Value = Text119.Text : Rs1.Fields("OURNBR").Value = Text120.Text
            Rs1.Fields("PINBR").Value = Text121.Text : Rs1.Fields("FCTYNBR").Value = Text122.Text
            Rs1.Fields("BRAND").Value = Text125.Text : Rs1.Fields("MODELA").Value = Text126.Text
            Rs1.Fields("MODELB").Value = Text127.Text : Rs1.Fields("YEA").Value = Text129.Text
            Rs1.Fields("DES1").Value = Text130.Text : Rs1.Fields("DES2").Value = Text131.Text
            Rs1.Fields("DES3").Value = Text132.Text : Rs1.Fields("DES4").Value = Text133.Text
            Rs1.Fields("DES5").Value = Text134.Text : Rs1.Fields("DES6").Value = Text135.Text
            Rs1.Fields("DES7").Value = Text136.Text : Rs1.Fields("DES8").Value = Text137.Text
            Rs1.Fields("DES9").Value = Text138.Text : Rs1.Fields("DES10").Value = Text139.Text
            Rs1.Fields("DESP1").Value = Text140.Text : Rs1.Fields("DESP2").Value = Text141.Text
            Rs1.Fields("DESP3").Value = Text142.Text : Rs1.Fields("DESP4").Value = Text143.Text
            Rs1.Fields("DESP5").Value = Text144.Text : Rs1.Fields("DESP6").Value = Text145.Text
            Rs1.Fields("DESP7").Value = Text146.Text : Rs1.Fields("DESP8").Value = Text147.Text
            Rs1.Fields("DESP9").Value = Text148.Text : Rs1.Fields("DESP10").Value = Text149.Text
            Rs1.Fields("DESC1").Value = Text150.Text : Rs1.Fields("DESC2").Value = Text151.Text
            Rs1.Fields("DESC3").Value = Text152.Text : Rs1.Fields("DESC4").Value = Text153.Text
            Rs1.Fields("DESC5").Value = Text154.Text : Rs1.Fields("DESC6").Value = Text155.Text
            Rs1.Fields("DESC7").Value = Text156.Text : Rs1.Fields("DESC8").Value = Text157.Text
            Rs1.Fields("DESC9").Value = Text158.Text : Rs1.Fields("DESC10").Value = Text159.Text
            Rs1.Fields("DESE1").Value = Text160.Text : Rs1.Fields("DESE2").Value = Text161.Text
            Rs1.Fields("DESE3").Value = Text162.Text : Rs1.Fields("DESE4").Value = Text163.Text
            Rs1.Fields("DESE5").Value = Text164.Text : Rs1.Fields("DESE6").Value = Text165.Text
            Rs1.Fields("DESE7").Value = Text166.Text : Rs1.Fields("DESE8").Value = Text167.Text
            Rs1.Fields("DESE9").Value = Text168.Text : Rs1.Fields("DESE10").Value = Text169.Text
            Rs1.Fields("QUP").Value = ExpTableStru.MQUP : Rs1.Fields("UNIT").Value = Text170.Text
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO : Rs1.Fields("FCTY").Value = Text172.Text
            ' OTR5 records DEPTCODE, SHMK is set to "D", and CFTCBM takes MainItemMea just below.
            Rs1.Fields("OTR5").Value = DEPTCODE : Rs1.Fields("SHMK").Value = "D"
            ' With Para "PKAD" the row is numbered one past the record count read at this point,
            ' and ITMREC and CTNIDX get the same value; the other branch numbers from PKREC.
            If Para = "PKAD" Or Para2 = "AD" Then Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1 : Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1 Else Rs1.Fields("ITMREC").Value = PKREC + 1 : Rs1.Fields("CTNIDX").Value = PKREC + 1
            Rs1.Fields("CFTCBM").Value = MainItemMea
            ' Commits the new row; the item record is then sought again because the Rs1 work above
            ' does not keep Rs5 positioned for editing.
            Rs1.Update()
            If Para = "PKAM" Then If Para2 = "IN" Then PKREC = PKREC + 1
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery() : Rs5.Index = "ITMREC" : Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery() : Rs5.Index = "FCTY" : Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
            End If
            ' The slot pairs PK01..PK10 and BQ01..BQ10 are scanned in order. A slot already
            ' holding ExpTableStru.PKNO has QTYCHK added to its BQ quantity. Otherwise the first
            ' empty slot reached before any match gets PKNO and QTYCHK. Setting I1 to 11 ends the
            ' loop. Example: PK01 = PKNO with BQ01 = 20 and QTYCHK = 48 gives BQ01 = 68. If all
            ' ten slots hold other numbers, nothing is recorded.
            VOTP1 = "N"
            For I1 As Integer = 1 To 10
                OTEXPN = "PK" & Format(I1, "00")
                BB = "BQ" & Format(I1, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        I1 = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        I1 = 11
                    End If
                End If
            Next I1
            ' After the slot update is committed, TSHQTY is recalculated as the sum of BQ01 to
            ' BQ10, so it always matches the slot quantities.
            Rs5.Update() : Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + _
            Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + _
            Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + _
            Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + _
            Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' MEMK is cleared and BQ18 to BQ20 are zeroed on each item line, and the second Update
            ' commits these together with TSHQTY.
            Rs5.Fields("MEMK").Value = "" : Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0 : Rs5.Fields("BQ18").Value = 0
            ' QTYCHK is reset so the next call starts from its own line quantity.
            Rs5.Update() : QTYCHK = 0 : TEMPI = "N"
        Else
            ' When all ten description boxes are blank, no row is added; the only effect is that,
            ' with OptItem8 checked, the last row in ITMREC order is marked with NMK "L".
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" _
            And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" _
            And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" _
            And Trim(Text117.Text) = "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveLast() : Rs1.Fields("NMK").Value = "L" : Rs1.Update()
                    End If
                End If
                If Para2 = "IN" Then If OptItem8.Checked = True Then Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.Seek(PKREC) : If Not Rs1.EOF Then Rs1.Fields("NMK").Value = "L" : Rs1.Update()
            Else
                If Para2 = "IN" Then
                    Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveLast()
                    While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1 : Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value + 1 : Rs1.Update() : Rs1.MovePrevious()
                    End While
                End If
                ' A description-only row starts from the same defaults: "" for string fields and 0
                ' for the others.
                Rs1.AddNew() : For Z As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(Z).Type = 202 Then Rs1.Fields(Z).Value = "" Else Rs1.Fields(Z).Value = 0
                Next Z : If CDbl(Text10.Text) <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text : Rs1.Fields("S1").Value = "NO."
                    ' In this path LASTPKG takes the start carton only when there is no end
                    ' carton; with a range it is set from the end carton further down.
                    If CDbl(Text11.Text) = 0 Then If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text10.Text)
                Else
                    Rs1.Fields("PK1").Value = 0 : Rs1.Fields("S1").Value = ""
                End If
                ' Carton counting works as on an item line (CTN1 and TTPKG), but no quantity is
                ' derived from it.
                If CDbl(Text11.Text) <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text : Rs1.Fields("S2").Value = "-" : Rs1.Fields("A1").Value = "@"
                    If CDbl(Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Text11.Text
                    Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                Else
                    Rs1.Fields("PK2").Value = 0 : Rs1.Fields("S2").Value = "" : Rs1.Fields("A1").Value = ""
                    If CDbl(Text10.Text) <> 0 Then Rs1.Fields("CTN1").Value = 1 : TTPKG = TTPKG + 1
                End If
                ' A description-only line carries no quantity, so both the total and the
                ' per-carton quantity are zero.
                Rs1.Fields("Q").Value = 0 : Rs1.Fields("SQ").Value = 0
                ' Net weight, gross weight and measure are computed exactly as on an item line,
                ' including the additions to TTGW and TTMEA, so these lines still count in the
                ' shipment totals.
                If CDbl(Text13.Text) <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text) Else Rs1.Fields("TNW").Value = Text13.Text
                Else
                    Rs1.Fields("NW").Value = 0 : Rs1.Fields("TNW").Value = 0
                End If
                If CDbl(Text14.Text) <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If CDbl(Text11.Text) <> 0 Then TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text) : Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text) Else TTGW = TTGW + CDbl(Text14.Text) : Rs1.Fields("TGW").Value = Text14.Text
                Else
                    Rs1.Fields("GW").Value = 0 : Rs1.Fields("TGW").Value = 0
                End If
                If CDbl(Text15.Text) <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) : TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) Else Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If CDbl(Text11.Text) <> 0 Then Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) : TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) Else Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0 : Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then Rs1.Fields("PKTL").Value = Text16.Text Else Rs1.Fields("PKTL").Value = ""
                PkTailChr = Text16.Text
                ' Here the HS code is written even when the box is blank.
                If CaseType = "RT" Then Rs1.Fields("HSCODE").Value = Text17.Text
                ' The same ten description boxes fill all four description sets (DES, DESP, DESC,
                ' DESE) identically.
                Rs1.Fields("DES1").Value = Text18.Text : Rs1.Fields("DES2").Value = Text19.Text
                Rs1.Fields("DES3").Value = Text110.Text : Rs1.Fields("DES4").Value = Text111.Text
                Rs1.Fields("DES5").Value = Text112.Text : Rs1.Fields("DES6").Value = Text113.Text
                Rs1.Fields("DES7").Value = Text114.Text : Rs1.Fields("DES8").Value = Text115.Text
                Rs1.Fields("DES9").Value = Text116.Text : Rs1.Fields("DES10").Value = Text117.Text
                Rs1.Fields("DESP1").Value = Text18.Text : Rs1.Fields("DESP2").Value = Text19.Text
                Rs1.Fields("DESP3").Value = Text110.Text : Rs1.Fields("DESP4").Value = Text111.Text
                Rs1.Fields("DESP5").Value = Text112.Text : Rs1.Fields("DESP6").Value = Text113.Text
                Rs1.Fields("DESP7").Value = Text114.Text : Rs1.Fields("DESP8").Value = Text115.Text
                Rs1.Fields("DESP9").Value = Text116.Text : Rs1.Fields("DESP10").Value = Text117.Text
                Rs1.Fields("DESC1").Value = Text18.Text : Rs1.Fields("DESC2").Value = Text19.Text
                Rs1.Fields("DESC3").Value = Text110.Text : Rs1.Fields("DESC4").Value = Text111.Text
                Rs1.Fields("DESC5").Value = Text112.Text : Rs1.Fields("DESC6").Value = Text113.Text
                Rs1.Fields("DESC7").Value = Text114.Text : Rs1.Fields("DESC8").Value = Text115.Text
                Rs1.Fields("DESC9").Value = Text116.Text : Rs1.Fields("DESC10").Value = Text117.Text
                Rs1.Fields("DESE1").Value = Text18.Text : Rs1.Fields("DESE2").Value = Text19.Text
                Rs1.Fields("DESE3").Value = Text110.Text : Rs1.Fields("DESE4").Value = Text111.Text
                Rs1.Fields("DESE5").Value = Text112.Text : Rs1.Fields("DESE6").Value = Text113.Text
                Rs1.Fields("DESE7").Value = Text114.Text : Rs1.Fields("DESE8").Value = Text115.Text
                Rs1.Fields("DESE9").Value = Text116.Text : Rs1.Fields("DESE10").Value = Text117.Text
                ' NMK and the CTN code mark the row as a description line: "Y" with "5PDES" when
                ' OptItem8 is checked, otherwise "L" with "4MDES".
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y" : Rs1.Fields("CTN").Value = "5PDES"
                Else
                    Rs1.Fields("NMK").Value = "L" : Rs1.Fields("CTN").Value = "4MDES"
                End If
                ' With Para "PKAD" the row is appended one past the record count; the other branch
                ' offsets from PKREC by I, which starts at 1 and advances after each use.
                If Para = "PKAD" Or Para2 = "AD" Then Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1 : Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1 Else Rs1.Fields("ITMREC").Value = PKREC + I : Rs1.Fields("CTNIDX").Value = PKREC + I : I = I + 1
                Rs1.Update()
                If Para2 = "IN" Then PKREC = PKREC + 1
            End If
        End If        ' ENDS - IF TXT1SHOW = 1 THEN
    End Sub
End Class
