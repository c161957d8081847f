' Turns the carton range and weights typed on the packing form into one new packing-list row, and
' records the packed quantity against the matching order item. The method first normalizes the six
' numeric boxes to numbers and works out the quantity to book. It then reads the order item from
' Rs5 into the form's text boxes and writes those values, plus the carton figures, into a new Rs1
' row. Finally it re-seeks the same Rs5 record and adds the quantity to one of its ten
' packing-number slots. It shares state with the rest of the form through module-level fields such
' as RECN, PKREC, QTYCHK and the running totals TTPKG, TTGW and TTMEA.
Imports Microsoft.Office.Interop
Imports adodb
Imports System.Math

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Expects RECN, NowIndexRs5 and ExpTableStru to point at an existing Rs5 item before it is
    ''' called, because the seeks below are not checked for a miss. Rs1 and Rs5 must be open,
    ''' indexable recordsets.
    ''' </summary>
    Sub Pk2orMoreTo1pkg()
        ' Fixing these three flags selects the append path: Para2 "AD" drives the QTYCHK rule, and
        ' Para "PKAD" gives the new row the next record number. TXT1SHOW "1" makes the insert
        ' block run.
        Para = "PKAD"
        Para2 = "AD"
        TXT1SHOW = "1"
        Dim chk1, i As Integer
        chk1 = 1
        ' The loop covers Text10 through Text15 on PanelRs1Pk, built as "Text1" plus the index.
        ' Blank or non-numeric entries become 0 and numeric ones are rewritten through CDbl, so
        ' the zero tests and arithmetic below always see numbers.
        For i = 0 To 5
            If Trim(PanelRs1Pk.Controls("Text1" & i).Text) <> "" Then 'text1.text <> ""
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & i).Text) Then
                    PanelRs1Pk.Controls("Text1" & i).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & i).Text = CDbl(PanelRs1Pk.Controls("Text1" & i).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & i).Text = 0
            End If
        Next
        ' QTYCHK is the quantity later added to the item's packing slot. For a range it is carton
        ' count times quantity per carton; for example Text10=3, Text11=7 and Text12=12 give
        ' (7-3+1)*12 = 60. If either end is 0 it is just Text12.
        If Para2 = "AD" Then
            If Text11.Text <> 0 And Text10.Text <> 0 Then
                QTYCHK = ((Text11.Text - Text10.Text) + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
            End If
        End If

        ' Requery picks up changes made elsewhere, and the seek uses whichever index the caller
        ' chose. ITMREC seeks by RECN alone; FCTY seeks by the pair (ExpTableStru.MFA, RECN).
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, SeekEnum.adSeekFirstEQ)
        End If
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' When CSREC is null the item's own ITMREC stands in for it, so Text118, and later the
        ' CSREC column of Rs1, is never blank.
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

        Text170.Text = Rs5.Fields("UNIT").Value 'UNIT
        Text171.Text = ""
        If Not IsDBNull(Rs5.Fields("FCTY").Value) Then 'FCTY
            Text172.Text = Rs5.Fields("FCTY").Value
        Else
            Text172.Text = ""
        End If
        ' The unit price is kept in ExpTableStru rather than a text box and is copied to the new
        ' Rs1 row's QUP column.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value
        ' Both branches apply the same rule: a blank box becomes 0, otherwise the value is
        ' rewritten through CDbl. IPK1 takes the starting carton number only when Text10 was not
        ' blank.
        If (MORE = "N" And TXT1SHOW = "2") Then

            If Trim(Text10.Text) = "" Then 'text10.text = ""
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = Text10.Text
            End If 'text10.text <> ""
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
            If Trim(Text10.Text) = "" Then 'text10.text = ""
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = Text10.Text
            End If 'text10.text <> ""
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
        ' TXT1SHOW was set to "1" at the top, so the row insert and slot update that follow run on
        ' every call.
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                ' Walking backward from the last record, each ITMREC above PKREC is raised by one.
                ' This frees number PKREC+1 for an inserted row. Going from the top down avoids
                ' two rows holding the same number at any moment.
                Do While (Rs1("ITMREC").Value > PKREC)
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If 'para2=in
            Rs1.AddNew()
            Dim iLoop As Integer
            ' Each column of the new row is seeded first: ADO type 202 (adVarWChar) text columns
            ' get an empty string and every other column gets 0. This leaves no nulls in columns
            ' that the code below does not set.
            For iLoop = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(iLoop).Type = 202 Then
                    Rs1.Fields(iLoop).Value = ""
                Else
                    Rs1.Fields(iLoop).Value = 0
                End If
            Next iLoop

            ' A nonzero start carton marks the row with the "NO." prefix. LASTPKG then becomes the
            ' last carton number in the range: the end carton if one is given, otherwise the
            ' start.
            If Text10.Text <> 0 Then 'text10.text <> 0
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."

                If Text11.Text = 0 Then 'text11.text = 0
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
                End If 'text11.text = 0
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If 'text10.text <> 0

            ' With an end carton the row describes a range. S2 and A1 hold the "-" and "@"
            ' separators, and Q and CTN1 hold the total quantity and carton count. For example,
            ' cartons 3 to 7 at 12 each give CTN1=5, Q=60, and add 5 to TTPKG.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"

                ' A range with no start is treated as a single carton at the end number. Text10 is
                ' overwritten too, so every later (Text11-Text10+1) product counts exactly 1
                ' carton.
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    Text10.Text = Text11.Text
                End If
                Rs1.Fields("Q").Value = ((Text11.Text - Text10.Text) + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text) + 1
                PKITMQTY = ((Text11.Text - Text10.Text) + 1) * Text12.Text
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If
                TTPKG = TTPKG + ((Text11.Text - Text10.Text) + 1)
            Else
                ' Single-carton row: Q is the per-carton quantity. CTN1 and TTPKG count one carton
                ' only when a start number exists, so a row with both numbers 0 adds no carton.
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

            ' The first checked option, tested in this order, picks the CTN code. Options 7 and 8
            ' also set PKTYPE to "M" and "P", and option 8 uses "5PM" instead of "5P" when MORE is
            ' "Y". If no option is checked, CTN keeps its seeded value.
            If OptItem7.Checked Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M7"

            ElseIf OptItem5.Checked Then
                Rs1.Fields("CTN").Value = "4M5"

            ElseIf OptItem6.Checked Then
                Rs1.Fields("CTN").Value = "4M6"

            ElseIf OptItem8.Checked Then
                Rs1.Fields("PKTYPE").Value = "P"
                If MORE = "Y" Then
                    Rs1.Fields("CTN").Value = "5PM"
                Else
                    Rs1.Fields("CTN").Value = "5P"
                End If
            ElseIf OptItem0.Checked Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "1O0"
            ElseIf OptItem1.Checked Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O1"
            ElseIf OptItem2.Checked Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O2"
            ElseIf OptItem3.Checked Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "2O3"
            ElseIf OptItem4.Checked Then
                Rs1.Fields("PKTYPE").Value = ""
                Rs1.Fields("CTN").Value = "3O4"
            Else
                Rs1.Fields("PKTYPE").Value = ""
            End If
            ' SQ stores the per-carton quantity. NW, GW and MEA below follow the same pattern: the
            ' per-carton value and a total equal to the carton count times that value.
            If Text12.Text <> 0 Then 'text12.text <> 0
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If 'text12.text <> 0

            ' Net weight adds to no running total, unlike gross weight and measurement below. For
            ' example, NW=2.5 over cartons 3 to 7 gives TNW=12.5.
            If Text13.Text <> 0 Then 'text13.text <> 0
                Rs1.Fields("NW").Value = Text13.Text
                If Text11.Text <> 0 Then 'text11.text <> 0
                    Rs1.Fields("TNW").Value = ((Text11.Text - Text10.Text) + 1) * Text13.Text
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If 'text11.text <> 0
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If  'text13.text <> 0

            ' TTGW accumulates gross weight over all rows added during the session. Cartons 3 to 7
            ' at GW=10 add 50.
            If Text14.Text <> 0 Then 'text14.text <> 0
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then 'text11.text <> 0
                    Rs1.Fields("TGW").Value = ((Text11.Text - Text10.Text) + 1) * Text14.Text
                    TTGW = TTGW + ((Text11.Text - Text10.Text) + 1) * Text14.Text
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If 'text11.text <> 0
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If 'text14.text <> 0


            ' FRTCAC "2" keeps four decimals of the measurement and any other value keeps two.
            ' Rounding happens before the multiply, so 1.23456 over 5 cartons gives MEA 1.2346 and
            ' TMEA 6.173 under "2", or 1.23 and 6.15 otherwise. TTMEA grows by the same total.
            If Text15.Text <> 0 Then 'text15.text <> 0
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then 'text11.text <> 0
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Round(CDbl(Text15.Text), 4)
                    End If 'text11.text <> 0
                Else
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then 'text11.text <> 0
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Round(CDbl(Text15.Text), 2)
                    End If 'text11.text <> 0
                End If

            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            ' PKTL gets the box text only when it has non-blank content. PkTailChr below keeps the
            ' untrimmed text either way.
            If Trim(Text16.Text) <> "" Then 'text16.text <> ""
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If

            PkTailChr = Text16.Text
            ' HSCODE is written only for case type "RT" with a non-blank Text17. Otherwise it
            ' keeps the value seeded by the loop above.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then 'text17.text <> ""
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If

            ' The item details read from Rs5 are copied through the text boxes into the packing
            ' row. RCN receives the item's ITMREC, and PIODNB and QUP come from ExpTableStru.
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
            Rs1.Fields("FCTY").Value = Text172.Text 'fcty
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"
            ' On this path the new row is numbered the recordset's RecordCount plus one, and
            ' CTNIDX gets the same value. The PKREC+1 branch pairs with the renumbering loop
            ' above, which opened that slot.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1

                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea
            ' The new packing row is committed here, before the order item is touched.
            Rs1.Update()
            ' The insert point advances so that a following inserted row lands after this one.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            ' The order item is located again after the Rs1 update, using the same index and key
            ' as at the start. The slot changes below then go to the same record that supplied the
            ' details.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, SeekEnum.adSeekFirstEQ)
            End If
            ' VOTP1 records whether a slot already holding this packing number was found.
            VOTP1 = "N"
            Dim treccount As Integer
            treccount = 1
            ' PK01 to PK10 hold packing numbers and BQ01 to BQ10 the quantities for them. The
            ' first slot that either matches ExpTableStru.PKNO or is empty wins. Setting treccount
            ' to 11 and then adding 1 ends the loop. If all ten slots hold other numbers, nothing
            ' is recorded.
            Do While treccount < 11
                OTEXPN = "PK" & Format(treccount, "00")
                BB = "BQ" & Format(treccount, "00")
                ' A matching slot has QTYCHK added to its quantity. For example, PK02 equal to
                ' PKNO with BQ02=40 and QTYCHK=60 becomes 100.
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        treccount = 11
                    End If
                Else
                    ' An empty or blank slot is claimed for this packing number with QTYCHK as its
                    ' quantity. An empty slot that comes before a matching one is therefore filled
                    ' instead of the match.
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        treccount = 11
                    End If
                End If
                treccount = treccount + 1
            Loop
            Rs5.Update()
            ' TSHQTY is rebuilt as the sum of the ten slot quantities, so it matches BQ01 to BQ10
            ' after every call. BQ18 to BQ20 are reset to 0 and MEMK is cleared in the same
            ' update.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Fields("MEMK").Value = ""
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is cleared so that a later call cannot add the same quantity twice.
            QTYCHK = 0
            TEMPI = "N"
        End If

    End Sub
End Class
