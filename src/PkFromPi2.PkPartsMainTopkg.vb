' Adds one packing-list line to Rs1 for the item held in the source recordset Rs5, using the
' carton, quantity, weight and measure boxes on this form. It first turns the numeric entry boxes
' into numbers, then seeks the source record by RECN and copies its fields into the
' Text1147–Text172 boxes. When TXT1SHOW is "1", it writes an item line from those boxes and adds
' the packed quantity (QTYCHK) to one of Rs5's ten PKnn/BQnn slots for the packing number
' ExpTableStru.PKNO. Otherwise it writes a description-only line from Text18–Text117, or, when all
' of those are blank, only sets NMK on an existing line. The running totals TTPKG, TTGW, TTMEA and
' LASTPKG, and the insert position PKREC, are class-level state that grows across calls and is not
' reset here.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Para to "PKAD" and Para2 to "AD" on entry, so new lines are numbered past the end of
    ''' Rs1. Any branch testing Para2 = "IN" renumbers existing lines to open a slot after PKREC.
    ''' </summary>
    Sub PkPartsMainTopkg()
        '*******************************
        '* PutOut Parts PK Main Top Kg *
        '*******************************


        Para = "PKAD" : Para2 = "AD"
        ' i% is only used for the ITMREC/CTNIDX offset of a description line in insert numbering.
        Dim i% = 1
        ' TR% runs 0 to 5, so "Text1" & TR% names the six panel boxes Text10 to Text15: start
        ' carton, end carton, per-carton quantity, net weight, gross weight and measure.
        Dim TR% = 0
        '**************************************************
        'Make sure PK1,2,Q,SQ,NW,TNW,GW,TGW,MEA,TMEA no nul
        '**************************************************
        Do Until TR% > 5
            If Trim(PanelRs1Pk.Controls("Text1" & TR%).Text) <> "" Then
                ' A non-numeric entry becomes 0, and the GoTo skips the CDbl conversion, which
                ' would throw on that text.
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & TR%).Text) Then PanelRs1Pk.Controls("Text1" & TR%).Text = 0 : GoTo PKNext0
                ' Writing CDbl back normalises the text to a plain number, for example "012"
                ' becomes "12", so later CDbl and <> 0 tests see a numeric string.
                PanelRs1Pk.Controls("Text1" & TR%).Text = CDbl(PanelRs1Pk.Controls("Text1" & TR%).Text)
            Else
                '--------------------------------------------------------------
                PanelRs1Pk.Controls("Text1" & TR%).Text = 0
            End If
' Reached both after a normal pass and after a non-numeric box is zeroed, so the counter always
' advances and the loop ends after TR% = 5.
PKNext0:    TR% = TR% + 1
        Loop
        If Para2 = "AD" Then
            If Text11.Text <> 0 And Text10.Text <> 0 Then
                ' Quantity for a carton range is (end - start + 1) * per-carton quantity. For
                ' example, cartons 5 to 8 at 12 each give (8 - 5 + 1) * 12 = 48. With no end
                ' carton, or only an end carton, it is the per-carton quantity alone.
                QTYCHK = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text)
            Else
                ' With no carton range, QTYCHK is the per-carton quantity text itself. It is added
                ' later to a BQnn slot of the source record.
                QTYCHK = Text12.Text
            End If
        End If
        '*********************************************

        If NowIndexRs5 = "ITMREC" Then
            ' Requery refreshes Rs5 before the seek. The Seek option 1 is adSeekFirstEQ, which
            ' finds the first record whose key equals the given value.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), 1)
        Else
            Rs5.Requery()
            ' The FCTY index takes a two-part key, and the array gives ExpTableStru.MFA then RECN
            ' in the order the Seek matches the index columns.
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
        End If

        '*********************************************
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' CSREC falls back to the record's own ITMREC when it is null, so Text118 is never left
        ' empty from a null.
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
        ' Text123, Text124, Text128 and Text171 have no source field and are cleared so no value
        ' from a previous item remains.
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
        ' The forty description fields load in blocks of ten: DES into Text130–139, DESP into
        ' Text140–149, DESC into Text150–159 and DESE into Text160–169. The item-line write
        ' further down copies them back in the same order.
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
        ' The source QUP is kept in ExpTableStru.MQUP and written to the new line's QUP field.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value
        ' Both branches treat Text10 to Text15 the same way: a blank box becomes 0, and any other
        ' text goes through CDbl. IPK1 takes Text10's value only when that box was not blank.
        If MORE = "N" And TXT1SHOW = "2" Then
            'Main QTY 
            If Trim(Text10.Text) = "" Then Text10.Text = 0 : GoTo PKNext2
            Text10.Text = CDbl(Text10.Text)
            IPK1 = Text10.Text      'Main Item Right Title
PKNext2:
            'Main QTY 
            If Trim(Text11.Text) = "" Then Text11.Text = 0 : GoTo PKNext3
            Text11.Text = CDbl(Text11.Text)
PKNext3:    'Main QTY 
            If Trim(Text12.Text) = "" Then Text12.Text = 0 : GoTo PKNext4
            Text12.Text = CDbl(Text12.Text)
PKNext4:    'Main Item NW
            If Trim(Text13.Text) = "" Then Text13.Text = 0 : GoTo PKNext5
            Text13.Text = CDbl(Text13.Text)
PKNext5:    'Main Item GW
            If Trim(Text14.Text) = "" Then Text14.Text = 0 : GoTo PKNext6
            Text14.Text = CDbl(Text14.Text)
PKNext6:    'Main Item MEA
            If Trim(Text15.Text) = "" Then Text15.Text = 0 : GoTo PKNext7
            Text15.Text = CDbl(Text15.Text)
PKNext7:
        Else
            'Main QTY 
            If Trim(Text10.Text) = "" Then Text10.Text = 0 : GoTo PKNext8
            Text10.Text = CDbl(Text10.Text)
            IPK1 = Text10.Text      'Main Item Right Title
PKNext8:
            'Main QTY 
            If Trim(Text11.Text) = "" Then Text11.Text = 0 : GoTo PKNext9
            Text11.Text = CDbl(Text11.Text)
PKNext9:    'Main QTY 
            If Trim(Text12.Text) = "" Then Text12.Text = 0 : GoTo PKNext10
            Text12.Text = CDbl(Text12.Text)
PKNext10:   'Main Item NW
            If Trim(Text13.Text) = "" Then Text13.Text = 0 : GoTo PKNext11
            Text13.Text = CDbl(Text13.Text)
PKNext11:   'Main Item GW
            If Trim(Text14.Text) = "" Then Text14.Text = 0 : GoTo PKNext12
            Text14.Text = CDbl(Text14.Text)
PKNext12:   'Main Item MEA
            If Trim(Text15.Text) = "" Then Text15.Text = 0 : GoTo PKNext13
            Text15.Text = CDbl(Text15.Text)
PKNext13:
        End If
        ''**************************************************************
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do Until Rs1.Fields("ITMREC").Value <= PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If
            '***************************************************************
            Rs1.AddNew()
            '************************************************************
            For sc% = 0 To Rs1.Fields.Count - 1
                ' Type 202 is ADO's adVarWChar. Text fields start as "" and every other field as
                ' 0, so no column of the new line is left null before the specific fields are set.
                If Rs1.Fields(sc%).Type = 202 Then
                    Rs1.Fields(sc%).Value = ""
                Else
                    Rs1.Fields(sc%).Value = 0
                End If
            Next sc%
            '***********************************************************
            If CDbl(Text10.Text) <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
                'LASTPKG ==> Last part number for More than one part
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
                ' PKTYPE is cleared here and may be set again by the packing-option block below.
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            '*************************************************************
            If CDbl(Text11.Text) <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' With only an end carton given, PK1 and the start box also take the end number,
                ' so the line counts as one carton.
                If CDbl(Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
                Rs1.Fields("Q").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text)
                ' CTN1 is the carton count of the range. For example, cartons 5 to 8 give 8 − 5 +
                ' 1 = 4, and TTPKG grows by the same 4.
                Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text)) + 1
                PKITMQTY = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text12.Text)
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1)
            Else
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                ' Without an end carton, Q is the per-carton quantity. One carton is counted only
                ' if a start carton exists; otherwise CTN1 keeps its blank 0 and TTPKG is
                ' unchanged.
                Rs1.Fields("Q").Value = Text12.Text
                If CDbl(Text10.Text) <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Text12.Text
            End If
            '*******************************************************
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
                            ' For option 8, MORE = "Y" selects the "5PM" code instead of "5P".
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
            '********************************************************
            If CDbl(Text12.Text) <> 0 Then
                ' SQ holds the per-carton quantity, while Q holds the line total.
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            If CDbl(Text13.Text) <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If CDbl(Text11.Text) <> 0 Then
                    ' TNW is the carton count times the per-carton net weight. For example, 4
                    ' cartons at 2.5 give 10.
                    Rs1.Fields("TNW").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            If CDbl(Text14.Text) <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If CDbl(Text11.Text) <> 0 Then
                    Rs1.Fields("TGW").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text)
                    ' TTGW is a running gross-weight total across calls. It only grows here and is
                    ' not reset by this method.
                    TTGW = TTGW + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text))
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + CDbl(Text14.Text)
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            If CDbl(Text15.Text) <> 0 Then
                ' FRTCAC "2" keeps four decimals, and any other value keeps two. Rounding comes
                ' before the multiply, so 0.12346 over 4 cartons gives 4 × 0.1235 = 0.494, or 4 ×
                ' 0.12 = 0.48.
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If CDbl(Text11.Text) <> 0 Then
                        Rs1.Fields("TMEA").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If CDbl(Text11.Text) <> 0 Then
                        Rs1.Fields("TMEA").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            '*****************************************************************
            If Trim(Text16.Text) <> "" Then Rs1.Fields("PKTL").Value = Text16.Text Else Rs1.Fields("PKTL").Value = ""
            ' The tail text is also kept in PkTailChr, whether or not it is blank.
            PkTailChr = Text16.Text
            '*******************************************************************
            If ProSinMdl01.CaseType = "RT" Then
                ' HSCODE is written only for case type "RT", and only when the box is not blank.
                ' Otherwise it keeps the blank "".
                If Trim(Text17.Text) <> "" Then Rs1.Fields("HSCODE").Value = Text17.Text
            End If
            ' RCN links the packing line back to the source record through the ITMREC loaded into
            ' Text1147.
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
            ' QUP comes from the value stored in ExpTableStru.MQUP when the source record was
            ' read, not from a form box.
            Rs1.Fields("QUP").Value = ExpTableStru.MQUP '******************************************
            Rs1.Fields("UNIT").Value = Text170.Text
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"     'SHOW development Item
            ' Because Para is always "PKAD" here, this branch is taken: ITMREC and CTNIDX follow
            ' the recordset's RecordCount, which places the line after the existing ones.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                'This change for more items can out parts
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            ' CFTCBM takes MainItemMea, a value this method does not compute.
            Rs1.Fields("CFTCBM").Value = MainItemMea '**********************************************
            Rs1.Update()
            ' After an insert, PKREC moves onto the new line, so a following insert lands after
            ' it.
            If Para = "PKAM" Then
                If Para2 = "IN" Then PKREC = PKREC + 1
            End If
            '***************************************************************
            '****************************************************************************
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), 1)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, 1)
            End If
            VOTP1 = "N"
            ' The ten PK01–PK10 slots are scanned in order. The first slot that either holds PKNO
            ' or is empty takes QTYCHK, and setting p1X to 11 ends the loop. If all ten hold other
            ' packing numbers, nothing is recorded.
            For p1X = 1 To 10
                OTEXPN = "PK" & Format(p1X, "00")
                BB = "BQ" & Format(p1X, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    ' A matching slot accumulates. For example, PK02 equal to PKNO with BQ02 at 30
                    ' and QTYCHK at 48 gives BQ02 = 78.
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then VOTP1 = "Y" : Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK : p1X = 11
                Else
                    ' An empty slot claims the packing number and starts its quantity at QTYCHK,
                    ' for example PK03 = PKNO and BQ03 = 48.
                    If VOTP1 = "N" Then Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO : Rs5.Fields(BB).Value = QTYCHK : p1X = 11
                End If
            Next p1X
            Rs5.Update()
            ' TSHQTY is recomputed as the sum of BQ01 to BQ10, so it matches the slot that was
            ' just updated.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Fields("MEMK").Value = ""
            ' MEMK and BQ18 to BQ20 are reset, and the second Update commits them together with
            ' TSHQTY.
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is cleared after use, so a later call cannot add the same quantity to a slot
            ' again.
            QTYCHK = 0
            TEMPI = "N"
            '******************************************************************
        Else
            ' Text18, Text19 and Text110 to Text117 are the ten description boxes. When all are
            ' blank, no line is added.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        ' In append mode with option 8, the NMK marker "L" goes on the line with
                        ' the highest ITMREC.
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' In insert mode, the line numbered PKREC is marked instead. The EOF test
                        ' skips the update when the seek finds no such line.
                        Rs1.Seek(PKREC, 1)
                        If Not Rs1.EOF Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                End If
            Else
                ' In insert mode, existing lines above PKREC move up by one before the description
                ' line is added.
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' This shift also sets CTNIDX to the raised ITMREC. For example, a
                    ' line at 7 becomes ITMREC 8 with CTNIDX 8.
                    Do Until Rs1.Fields("ITMREC").Value <= PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                Rs1.AddNew()
                ' The upper bound is read once before the blanking loop, which sets text fields to
                ' "" and other fields to 0, as for the item line.
                Dim sUB% = Rs1.Fields.Count - 1
                For sc% = 0 To sUB%
                    If Rs1.Fields(sc%).Type = 202 Then
                        Rs1.Fields(sc%).Value = ""
                    Else
                        Rs1.Fields(sc%).Value = 0
                    End If
                Next sc%
                '*************************************************************
                If CDbl(Text10.Text) <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    ' Here LASTPKG changes only for a single carton. A range sets it from the end
                    ' carton below.
                    If CDbl(Text11.Text) = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text10.Text)
                        End If
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                '***************************************************************
                If CDbl(Text11.Text) <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' An end carton alone also becomes the start carton, so the count below is 1
                    ' and TTPKG grows by 1.
                    If CDbl(Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
                    Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text)) + 1
                    TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1)
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text11.Text)
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If CDbl(Text10.Text) <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If
                ' A description line carries no quantity. Q and SQ are 0, and QTYCHK and the Rs5
                ' slots are not touched in this branch.
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                If CDbl(Text13.Text) <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If CDbl(Text11.Text) <> 0 Then
                        Rs1.Fields("TNW").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If CDbl(Text14.Text) <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If CDbl(Text11.Text) <> 0 Then
                        ' Gross weight still adds to the shared TTGW total on description lines,
                        ' by the carton count times GW.
                        TTGW = TTGW + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text))
                        Rs1.Fields("TGW").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Text14.Text)
                        Rs1.Fields("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If CDbl(Text15.Text) <> 0 Then
                    ' Measure uses the same rounding rule and totals as the item line: four
                    ' decimals when FRTCAC is "2", otherwise two.
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If CDbl(Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If CDbl(Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (((CDbl(Text11.Text) - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then Rs1.Fields("PKTL").Value = Text16.Text Else Rs1.Fields("PKTL").Value = ""
                PkTailChr = Text16.Text
                '*******************************************************************
                If ProSinMdl01.CaseType = "RT" Then
                    ' For "RT", HSCODE is written even when Text17 is blank.
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If

                ' The same ten boxes fill all four description sets, DES, DESP, DESC and DESE, in
                ' the same order.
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
                '**************Print Description**************************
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
                '**************Packing Description***********************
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
                '**************Export Description***********************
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
                '*******************************************************
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y"    '**************************************************** 
                    Rs1.Fields("CTN").Value = "5PDES"
                Else
                    Rs1.Fields("NMK").Value = "L"    '***************************************************
                    Rs1.Fields("CTN").Value = "4MDES"
                End If
                ' Para is "PKAD", so the line is numbered after the existing lines, the same way
                ' as an item line.
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    ' In insert numbering, i% starts at 1, so the first description line takes
                    ' PKREC + 1, the slot opened by the shift above.
                    Rs1.Fields("ITMREC").Value = PKREC + i%
                    Rs1.Fields("CTNIDX").Value = PKREC + i%
                    i% = i% + 1
                End If
                Rs1.Update()
                ' PKREC advances to the new line, so the next inserted line goes after it.
                If Para2 = "IN" Then PKREC = PKREC + 1 '************************************************
            End If
        End If
    End Sub
End Class
