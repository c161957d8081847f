' Turns the carton entry on this form into a new row of the packing recordset Rs1, taking item
' details from the item master recordset Rs5. The six boxes Text10 to Text15 hold the start
' carton, the end carton, the quantity per carton, and the per-carton values written to NW, GW and
' MEA. They are first forced to numbers. When TXT1SHOW is "1", an item row is written with totals
' scaled by the carton count, and the quantity is then booked against PKNO in the item master.
' Otherwise a description-only row is written from the ten description boxes, or, if those are all
' blank, the last row may only be marked. The method reads and updates shared form state such as
' TTPKG, TTGW, TTMEA, LASTPKG and QTYCHK, so callers must set RECN, MFA, NowIndexRs5, TXT1SHOW and
' PKNO first.
Option Explicit On
Option Infer On
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Sub PkMToMpkg()
        ' Para and Para2 are fixed here, so every later test on them resolves the same way for
        ' this method; in particular the ITMREC numbering below takes the PERCASE path.
        Para = "PKAD"
        Para2 = "AD"
        ' E is the offset used when several description rows are numbered from PKREC; it starts at
        ' 1 so the first such row gets PKREC + 1.
        Dim E As Integer = 1
        Dim F As Integer = 0
        ' PanelRs1Pk.Controls("Text1" & F) addresses Text10 to Text15 by name. A blank or
        ' non-numeric entry becomes 0, and anything else is rewritten through CDbl, so the later
        ' CDbl calls and comparisons with 0 on these boxes cannot fail on text.
        For F = 0 To 5
            If (Trim(PanelRs1Pk.Controls("Text1" & F).Text) <> "") Then
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & F).Text) Then
                    PanelRs1Pk.Controls("Text1" & F).Text = 0
                Else : PanelRs1Pk.Controls("Text1" & F).Text = CDbl(PanelRs1Pk.Controls("Text1" & F).Text)
                End If
            Else : PanelRs1Pk.Controls("Text1" & F).Text = 0
            End If
        Next F
        ' A line with only an end carton starts and ends at that carton, so it counts as one.
        If CDbl(Text10.Text) = 0 Then Text10.Text = Text11.Text

        ' QTYCHK is the quantity later added to the item master. For a carton range it is the
        ' carton count times the per-carton quantity: start 5, end 8, 12 per carton gives (8 - 5 +
        ' 1) * 12 = 48. With no end carton it is just the per-carton quantity.
        If Para2 = "AD" Then
            If Text11.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
            End If
        End If

        ' MOVE INTO ITEM MASTER
        If NowIndexRs5 = "ITMREC" Then
            ' Requery refreshes Rs5 before seeking. NowIndexRs5 decides whether the item is found
            ' by record number alone on the ITMREC index, or by the pair MFA and RECN on the FCTY
            ' index. The fields below are read straight after the Seek, so the seek is expected to
            ' land on a record.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {MFA, RECN})

        End If

        ' Copies the item master record into the Text1147 to Text172 boxes, which the item-row
        ' branch later writes into Rs1. Columns tested with IsDBNull become an empty string when
        ' null. The remaining columns are assigned directly.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' When the item has no CSREC of its own, its ITMREC value is used in its place.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If
        Text119.Text = Rs5.Fields("NBR").Value
        Text120.Text = Rs5.Fields("OURNBR").Value
        If IsDBNull(Rs5.Fields("PINBR").Value) Then Text121.Text = "" Else Text121.Text = Rs5.Fields("PINBR").Value
        If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then Text122.Text = "" Else Text122.Text = Rs5.Fields("FCTYNBR").Value
        ' These boxes are always cleared rather than filled from the record.
        Text123.Text = ""
        Text124.Text = ""
        If IsDBNull(Rs5.Fields("BRAND").Value) Then Text125.Text = "" Else Text125.Text = Rs5.Fields("BRAND").Value
        If IsDBNull(Rs5.Fields("MODELA").Value) Then Text126.Text = "" Else Text126.Text = Rs5.Fields("MODELA").Value
        If IsDBNull(Rs5.Fields("MODELB").Value) Then Text127.Text = "" Else Text127.Text = Rs5.Fields("MODELB").Value
        Text128.Text = ""
        If IsDBNull(Rs5.Fields("YEA").Value) Then Text129.Text = "" Else Text129.Text = Rs5.Fields("YEA").Value
        ' The four blocks of ten columns (DES, DESP, DESC, DESE) are carried over one-to-one into
        ' the same-named Rs1 columns.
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
        If Not IsDBNull(Rs5.Fields("FCTY").Value) Then Text172.Text = Rs5.Fields("FCTY").Value Else Text172.Text = ""

        ' MQUP keeps the item's QUP value so it can be written to the new Rs1 row after Rs5 has
        ' been requeried.
        MQUP = Rs5.Fields("QUP").Value

        ' CHECK WHICHEVER ZERO
        If MORE = "N" And TXT1SHOW = "2" Then
            ' The start and end cartons, quantity, weights and measurement are normalized again. A
            ' blank box becomes 0 and any other value is rewritten through CDbl. IPK1 receives the
            ' start carton number whenever its box is not blank.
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
            ' Same normalization as the branch above, applied when the MORE / TXT1SHOW combination
            ' does not hold.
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

        ' TXT1SHOW "1" writes an item row carrying quantity, weights, measures and the item master
        ' details. Any other value goes to the description-row logic further down.
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
                ' Walks Rs1 from the last ITMREC downward and raises every ITMREC above PKREC by
                ' one. This frees the number after PKREC for a row inserted in the middle of the
                ' list.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Do While Rs1.Fields("ITMREC").Value > PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If
            ' Every column of the new row is given a value first: "" for adVarWChar columns and 0
            ' for all other types. Columns not set later are therefore not left empty.
            Rs1.AddNew()

            Dim FieldIdx As Integer
            For FieldIdx = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(FieldIdx).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(FieldIdx).Value = ""
                Else
                    Rs1.Fields(FieldIdx).Value = 0
                End If
            Next FieldIdx

            ' A nonzero start carton is written to PK1 with the "NO." prefix in S1. LASTPKG
            ' follows the highest carton number on the line: the end carton if one was given,
            ' otherwise the start carton.
            If Not Text10.Text = 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."

                If Text11.Text = 0 Then
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text10.Text)
                Else
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If

            ' A carton range fills PK2, the "-" and "@" separators, the total quantity Q and the
            ' carton count CTN1. For example, cartons 3 to 7 at 10 each give CTN1 = 5 and Q = 50.
            ' TTPKG grows by the carton count. If the start is 0 the range begins at the end
            ' carton, so PK1 is set to it.
            If Not Text11.Text = 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text
                Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)

                PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
            Else
                ' A single carton has no range separators. Q is the per-carton quantity, and CTN1
                ' and TTPKG count one carton only when a start carton was entered. Both statements
                ' after Then on that line are part of the condition.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Not Text10.Text = 0 Then Rs1.Fields("CTN1").Value = 1 : TTPKG = TTPKG + 1

                PKITMQTY = Text12.Text
            End If
            ' The first checked option in the order 7, 5, 6, 8, 0, 1, 2, 3, 4 chooses the CTN code
            ' written to the row. OptItem5 and OptItem6 set only CTN, so PKTYPE keeps whatever was
            ' set earlier. OptItem8 gives "5PM" when MORE is "Y" and "5P" otherwise. When none is
            ' checked, PKTYPE becomes "" and CTN keeps its initial value.
            If OptItem7.Checked Then

                Rs1.Fields("PKTYPE").Value = "M" : Rs1.Fields("CTN").Value = "4M7"
            Else
                If OptItem5.Checked Then

                    Rs1.Fields("CTN").Value = "4M5"
                Else
                    If OptItem6.Checked Then

                        Rs1.Fields("CTN").Value = "4M6"
                    Else
                        If OptItem8.Checked Then

                            Rs1.Fields("PKTYPE").Value = "P"
                            If MORE = "Y" Then Rs1.Fields("CTN").Value = "5PM" Else Rs1.Fields("CTN").Value = "5P"
                        Else
                            If OptItem0.Checked Then

                                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "1O0"
                            Else
                                If OptItem1.Checked Then
                                    Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O1"
                                Else
                                    If OptItem2.Checked Then
                                        Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O2"
                                    Else
                                        If OptItem3.Checked Then
                                            Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "2O3"
                                        Else
                                            If OptItem4.Checked Then
                                                Rs1.Fields("PKTYPE").Value = "" : Rs1.Fields("CTN").Value = "3O4"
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
            ' SQ stores the per-carton quantity, while Q above holds the line total.
            If Not Text12.Text = 0 Then Rs1.Fields("SQ").Value = Text12.Text Else Rs1.Fields("SQ").Value = 0

            ' NW is the per-carton value and TNW the line total. For cartons 3 to 7 with 2.5 per
            ' carton, TNW is 5 * 2.5 = 12.5. There is no running total for this value in this
            ' method.
            If Not Text13.Text = 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If

            ' GW and TGW follow the same per-carton and line-total pattern as NW. TTGW also
            ' accumulates the line total across calls. For example, cartons 1 to 4 at 6 each add
            ' 24.
            If Not Text14.Text = 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + CDbl(Text14.Text)
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            ' The per-carton measurement is rounded before it is multiplied: to 4 decimals when
            ' FRTCAC is "2", otherwise to 2. With 0.123456 and cartons 1 to 4, that gives MEA
            ' 0.1235 and TMEA 0.494, or MEA 0.12 and TMEA 0.48. TTMEA accumulates TMEA.
            If Not Text15.Text = 0 Then
                If FRTCAC = "2" Then

                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else

                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If

            ' PkTailChr keeps the tail text in shared state even when the box is blank.
            If Not Trim(Text16.Text) = "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT" and only when the box has text; otherwise
            ' the column keeps its initial value.
            If CaseType = "RT" Then If Not Trim(Text17.Text) = "" Then Rs1.Fields("HSCODE").Value = Text17.Text
            ' The item master values loaded into the boxes earlier become this row's identifying
            ' and description columns.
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
            ' quotation to unit qty in one CTN
            Rs1.Fields("QUP").Value = MQUP
            Rs1.Fields("UNIT").Value = Text170.Text

            ' PINO and DEPTCODE come from form-level state. SHMK is always "D" on rows written
            ' here.
            Rs1.Fields("PIODNB").Value = PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"

            ' With Para and Para2 as set at the top, this takes the PERCASE path, numbering ITMREC
            ' and CTNIDX from Rs1.RecordCount plus one. The other path numbers the row right after
            ' PKREC.
            If Para = "PKAD" Or Para2 = "AD" Then
                'PERCASE
                Rs1.Fields("ITMREC").Value = (Rs1.RecordCount) + 1
                Rs1.Fields("CTNIDX").Value = (Rs1.RecordCount) + 1
            Else
                'INDEPEND
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            ' Update commits the new row. The PKREC step just after it applies only to the PKAM /
            ' IN combination.
            Rs1.Fields("CFTCBM").Value = MainItemMea
            Rs1.Update()

            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            ' Rs5 is requeried and found again with the same index choice as before, so the item
            ' master record is current before it is edited.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {MFA, RECN})

            End If
            ' PK01 to PK10 hold packing numbers, and BQ01 to BQ10 hold the quantity booked under
            ' each. A slot already holding PKNO has QTYCHK added to it. The first empty slot met
            ' before any match is claimed for PKNO with QTYCHK. Setting QPE to 11 ends the loop
            ' after either case. If all ten slots hold other numbers, nothing is booked.
            VOTP1 = "N"
            For QPE As Integer = 1 To 10
                OTEXPN = "PK" & Format(QPE, "00")
                BB = "BQ" & Format(QPE, "00")

                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        QPE = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        QPE = 11
                    End If
                End If
            Next QPE
            ' After the slot update is saved, TSHQTY is recomputed as the sum of BQ01 to BQ10.
            ' MEMK and BQ18 to BQ20 are reset, and the record is saved again.
            Rs5.Update()
            'INCREASE "TSHQTY"
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value

            Rs5.Fields("MEMK").Value = ""

            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is reset, so the next call starts from a fresh quantity.
            QTYCHK = 0
            TEMPI = "N"

        Else
            ' The ten description boxes Text18 to Text117 decide the description-row path. When
            ' all are blank, no row is added and only an existing row may be marked.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then

                ' With OptItem8 checked, the row with the highest ITMREC gets NMK "L".
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked Then
                        'SET LATEST DESCRIPTION CONDITION = "L" AT LAST PKG. RECORD.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                '2nd BATCH UPDATE DESC. AT EXISTING PKG RECORD IF HAS ANY
                If Para2 = "IN" Then
                    If OptItem8.Checked Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Rs1.EOF = False Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                End If
            Else

                ' Before an insert, each ITMREC above PKREC is raised by one, walking down from
                ' the last row, to free a number right after PKREC. CTNIDX is set to the new
                ' ITMREC plus one.
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                ' As for item rows, every column starts as "" for adVarWChar and 0 for other
                ' types.
                Rs1.AddNew()

                For FieldIdx As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(FieldIdx).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(FieldIdx).Value = ""
                    Else
                        Rs1.Fields(FieldIdx).Value = 0
                    End If
                Next FieldIdx

                ' Carton numbers, CTN1, TTPKG and LASTPKG are handled as on item rows. In the
                ' nested single-line If, the Else belongs to the Para2 test, so LASTPKG changes
                ' only when there is no end carton.
                If Not Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If Text11.Text = 0 Then If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text10.Text)
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If

                If Not Text11.Text = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text
                    Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                    TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                    If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Not Text10.Text = 0 Then Rs1.Fields("CTN1").Value = 1 : TTPKG = TTPKG + 1
                End If

                ' A description row carries no quantity, so Q and SQ stay 0 and QTYCHK and the
                ' item master are left untouched.
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                ' Weights and measurement are stored and totalled exactly as on item rows,
                ' including the TTGW and TTMEA running totals and the 4- or 2-decimal rounding
                ' chosen by FRTCAC.
                If Not Text13.Text = 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If

                If Not Text14.Text = 0 Then
                    Rs1.Fields("GW").Value = Text14.Text

                    If Not Text11.Text = 0 Then

                        TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Text14.Text)
                        Rs1.Fields("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Not Text15.Text = 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Not Text11.Text = 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Not Text11.Text = 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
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
                ' On this path HSCODE is written for CaseType "RT" even when the box is blank.
                If CaseType = "RT" Then Rs1.Fields("HSCODE").Value = Text17.Text
                ' The same ten description lines fill all four description sets, DES, DESP, DESC
                ' and DESE.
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

                ' OptItem8 marks the row NMK "Y" with CTN "5PDES". Any other choice marks it NMK
                ' "L" with CTN "4MDES".
                If OptItem8.Checked Then

                    Rs1.Fields("NMK").Value = "Y"
                    Rs1.Fields("CTN").Value = "5PDES"
                Else
                    Rs1.Fields("NMK").Value = "L"
                    Rs1.Fields("CTN").Value = "4MDES"
                End If

                ' On the PERCASE path the row is numbered from RecordCount plus one. On the
                ' INDEPEND path it gets PKREC + E, and E then grows by one.
                If Para = "PKAD" Or Para2 = "AD" Then
                    'PERCASE
                    Rs1.Fields("ITMREC").Value = (Rs1.RecordCount) + 1
                    Rs1.Fields("CTNIDX").Value = (Rs1.RecordCount) + 1
                Else
                    'INDEPEND
                    Rs1.Fields("ITMREC").Value = PKREC + E
                    Rs1.Fields("CTNIDX").Value = PKREC + E
                    E = E + 1
                End If
                Rs1.Update()
                ' For an insert, PKREC moves to the new row, so the next insert lands after it.
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If
        End If

    End Sub

End Class
