' Adds one packing-list line to Rs1 from the entry boxes on the screen, and takes the item's
' header and description data from the source row that Rs5 is positioned on. The six numeric boxes
' Text10 to Text15 feed the PK1, PK2, SQ, NW, GW and MEA fields and are normalised first. The
' source row is then sought in Rs5 and copied into display boxes, and those boxes are copied again
' into the new Rs1 row. When TXT1SHOW is "1" a full item line is written and its quantity is
' booked back against the source row's PK/BQ slots; otherwise a description-only line is written,
' or the last line is only marked. The running totals TTPKG, TTGW and TTMEA, and the shared values
' LASTPKG, PKREC, QTYCHK and PkTailChr, live outside this method and carry over between calls.
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form
#Region "   PkMToMpkg"
    ''' <summary>
    ''' Needs Rs1 and Rs5 open on indexed tables that support Seek, and needs RECN (plus
    ''' ExpTableStru.MFA when the FCTY index is current) to identify the source row. Nothing here
    ''' catches exceptions, so any error from a conversion, a field access or an Update goes to the
    ''' caller.
    ''' </summary>
    Sub PkMToMpkg()
        ' Para and Para2 are set on every call, so the append rules ("PKAD"/"AD") decide the
        ' quantity check and record numbering below, whatever a previous caller left in them.
        Para = "PKAD"
        Para2 = "AD"
        ' DD offsets ITMREC for inserted description lines; HH, HHH and CI are loop counters.
        Dim DD, HH, HHH, CI As Integer


        DD = 1

        ' Controls("Text1" & HH) for HH = 0 to 5 resolves to Text10 through Text15. Blank or
        ' non-numeric text becomes 0 and numeric text is rewritten through CDbl, e.g. " 007 "
        ' becomes "7", so every later CDbl on these boxes receives a number.
        For HH = 0 To 5
            If Trim(Me.PanelRs1Pk.Controls("Text1" & HH).Text) <> "" Then

                If Not IsNumeric(Me.PanelRs1Pk.Controls("Text1" & HH).Text) Then

                    Me.PanelRs1Pk.Controls("Text1" & HH).Text = 0

                Else

                    Me.PanelRs1Pk.Controls("Text1" & HH).Text = CDbl(Me.PanelRs1Pk.Controls("Text1" & HH).Text)
                End If

            Else

                Me.PanelRs1Pk.Controls("Text1" & HH).Text = 0

            End If

        Next
        ' QTYCHK is the quantity to book against the source row. With both carton numbers set it
        ' is cartons times quantity per carton, e.g. cartons 11 to 20 at 12 each gives (20 - 11 +
        ' 1) * 12 = 120. If either number is 0, the per-carton quantity alone is used.
        If Para2 = "AD" Then
            If CDbl(Me.Text11.Text) <> 0 And CDbl(Me.Text10.Text) <> 0 Then
                QTYCHK = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text12.Text)
            Else
                QTYCHK = Me.Text12.Text
            End If
        End If

        ' Requery refreshes the recordset before Seek. NowIndexRs5 decides whether the source row
        ' is found by its record number alone or by the composite FCTY index of ExpTableStru.MFA
        ' and RECN.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
        End If

'   整票PK 
        Me.Text1147.Text = Rs5.Fields("ITMREC").Value
        ' A null CSREC falls back to the row's ITMREC, so this box is filled either way.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Me.Text118.Text = Rs5.Fields("ITMREC").Value

        Else
            Me.Text118.Text = Rs5.Fields("CSREC").Value

        End If

        Me.Text119.Text = Rs5.Fields("NBR").Value
        Me.Text120.Text = Rs5.Fields("OURNBR").Value
        ' Nullable text columns map to an empty string, because converting DBNull to a String for
        ' Text raises an exception.
        If IsDBNull(Rs5.Fields("PINBR").Value) Then
            Me.Text121.Text = ""
        Else
            Me.Text121.Text = Rs5.Fields("PINBR").Value
        End If

        If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then
            Me.Text122.Text = ""
        Else
            Me.Text122.Text = Rs5.Fields("FCTYNBR").Value
        End If
        ' Text123, Text124, Text128 and Text171 are cleared instead of being loaded from Rs5.
        Me.Text123.Text = ""
        Me.Text124.Text = ""
        If IsDBNull(Rs5.Fields("BRAND").Value) Then
            Me.Text125.Text = ""
        Else
            Me.Text125.Text = Rs5.Fields("BRAND").Value
        End If
        If IsDBNull(Rs5.Fields("MODELA").Value) Then
            Me.Text126.Text = ""
        Else
            Me.Text126.Text = Rs5.Fields("MODELA").Value
        End If
        If IsDBNull(Rs5.Fields("MODELB").Value) Then
            Me.Text127.Text = ""
        Else
            Me.Text127.Text = Rs5.Fields("MODELB").Value
        End If
        Me.Text128.Text = ""
        If IsDBNull(Rs5.Fields("YEA").Value) Then
            Me.Text129.Text = ""
        Else
            Me.Text129.Text = Rs5.Fields("YEA").Value
        End If
        ' The four groups of ten description columns (DES, DESP, DESC, DESE) land in Text130 to
        ' Text169 in order, and are written back to the same Rs1 columns further down.
        Me.Text130.Text = Rs5.Fields("DES1").Value
        Me.Text131.Text = Rs5.Fields("DES2").Value
        Me.Text132.Text = Rs5.Fields("DES3").Value
        Me.Text133.Text = Rs5.Fields("DES4").Value
        Me.Text134.Text = Rs5.Fields("DES5").Value
        Me.Text135.Text = Rs5.Fields("DES6").Value
        Me.Text136.Text = Rs5.Fields("DES7").Value
        Me.Text137.Text = Rs5.Fields("DES8").Value
        Me.Text138.Text = Rs5.Fields("DES9").Value
        Me.Text139.Text = Rs5.Fields("DES10").Value

        Me.Text140.Text = Rs5.Fields("DESP1").Value
        Me.Text141.Text = Rs5.Fields("DESP2").Value
        Me.Text142.Text = Rs5.Fields("DESP3").Value
        Me.Text143.Text = Rs5.Fields("DESP4").Value
        Me.Text144.Text = Rs5.Fields("DESP5").Value
        Me.Text145.Text = Rs5.Fields("DESP6").Value
        Me.Text146.Text = Rs5.Fields("DESP7").Value
        Me.Text147.Text = Rs5.Fields("DESP8").Value
        Me.Text148.Text = Rs5.Fields("DESP9").Value
        Me.Text149.Text = Rs5.Fields("DESP10").Value

        Me.Text150.Text = Rs5.Fields("DESC1").Value
        Me.Text151.Text = Rs5.Fields("DESC2").Value
        Me.Text152.Text = Rs5.Fields("DESC3").Value
        Me.Text153.Text = Rs5.Fields("DESC4").Value
        Me.Text154.Text = Rs5.Fields("DESC5").Value
        Me.Text155.Text = Rs5.Fields("DESC6").Value
        Me.Text156.Text = Rs5.Fields("DESC7").Value
        Me.Text157.Text = Rs5.Fields("DESC8").Value
        Me.Text158.Text = Rs5.Fields("DESC9").Value
        Me.Text159.Text = Rs5.Fields("DESC10").Value

        Me.Text160.Text = Rs5.Fields("DESE1").Value
        Me.Text161.Text = Rs5.Fields("DESE2").Value
        Me.Text162.Text = Rs5.Fields("DESE3").Value
        Me.Text163.Text = Rs5.Fields("DESE4").Value
        Me.Text164.Text = Rs5.Fields("DESE5").Value
        Me.Text165.Text = Rs5.Fields("DESE6").Value
        Me.Text166.Text = Rs5.Fields("DESE7").Value
        Me.Text167.Text = Rs5.Fields("DESE8").Value
        Me.Text168.Text = Rs5.Fields("DESE9").Value
        Me.Text169.Text = Rs5.Fields("DESE10").Value

        Me.Text170.Text = Rs5.Fields("UNIT").Value
        Me.Text171.Text = ""
        If Not IsDBNull(Rs5.Fields("FCTY").Value) Then
            Me.Text172.Text = Rs5.Fields("FCTY").Value
        Else
            Me.Text172.Text = ""
        End If
        ' The unit price has no display box, so it is kept in ExpTableStru.MQUP until it is
        ' written to Rs1's QUP.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value
        ' Both branches convert Text10 to Text15 the same way; IPK1 takes the starting carton
        ' number only when Text10 is non-blank.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Me.Text10.Text) = "" Then
                Me.Text10.Text = 0
            Else
                Me.Text10.Text = CDbl(Me.Text10.Text)
                IPK1 = CDbl(Me.Text10.Text)
            End If
            If Trim(Me.Text11.Text) = "" Then
                Me.Text11.Text = 0
            Else
                Me.Text11.Text = CDbl(Me.Text11.Text)
            End If
            If Trim(Me.Text12.Text) = "" Then
                Me.Text12.Text = 0
            Else
                Me.Text12.Text = CDbl(Me.Text12.Text)
            End If
            If Trim(Me.Text13.Text) = "" Then
                Me.Text13.Text = 0
            Else
                Me.Text13.Text = CDbl(Me.Text13.Text)
            End If
            If Trim(Me.Text14.Text) = "" Then
                Me.Text14.Text = 0
            Else
                Me.Text14.Text = CDbl(Me.Text14.Text)
            End If

            If Trim(Me.Text15.Text) = "" Then
                Me.Text15.Text = 0
            Else
                Me.Text15.Text = CDbl(Me.Text15.Text)
            End If
        Else
            If Trim(Me.Text10.Text) = "" Then
                Me.Text10.Text = 0
            Else
                Me.Text10.Text = CDbl(Me.Text10.Text)
                IPK1 = CDbl(Me.Text10.Text)
            End If
            If Trim(Me.Text11.Text) = "" Then
                Me.Text11.Text = 0
            Else
                Me.Text11.Text = CDbl(Me.Text11.Text)
            End If
            If Trim(Me.Text12.Text) = "" Then
                Me.Text12.Text = 0
            Else
                Me.Text12.Text = CDbl(Me.Text12.Text)
            End If
            If Trim(Me.Text13.Text) = "" Then
                Me.Text13.Text = 0
            Else
                Me.Text13.Text = CDbl(Me.Text13.Text)
            End If
            If Trim(Me.Text14.Text) = "" Then
                Me.Text14.Text = 0
            Else
                Me.Text14.Text = CDbl(Me.Text14.Text)
            End If
            If Trim(Me.Text15.Text) = "" Then
                Me.Text15.Text = 0
            Else
                Me.Text15.Text = CDbl(Me.Text15.Text)
            End If

        End If


        ' TXT1SHOW "1" writes a full item line with quantities; any other value writes a
        ' description-only line or only marks the last line.
        If TXT1SHOW = "1" Then
            ' In insert mode every line numbered above PKREC is shifted up by one to open slot
            ' PKREC + 1. The loop starts from the last record and walks back, so each number is
            ' vacated before the record below takes it.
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

            ' Every field of the new row first gets "" (wide-character text) or 0, so no column is
            ' left null; the assignments that follow overwrite the columns this line uses.
            Rs1.AddNew()
            For HHH = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(HHH).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(HHH).Value = ""
                Else
                    Rs1.Fields(HHH).Value = 0
                End If
            Next
            ' PK1/S1 and PK2/S2/A1 hold the pieces of the label "NO." from "-" to "@". When
            ' appending, LASTPKG follows the highest carton number written; in insert mode it
            ' keeps its value.
            If CDbl(Me.Text10.Text) <> 0 Then
                Rs1.Fields("PK1").Value = Me.Text10.Text
                Rs1.Fields("S1").Value = "NO."
                If CDbl(Me.Text11.Text) = 0 Then
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Me.Text10.Text)
                    End If
                Else
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Me.Text11.Text)
                    End If
                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            If CDbl(Me.Text11.Text) <> 0 Then
                Rs1.Fields("PK2").Value = Me.Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' With only the to-number given, the from-number is copied from it, both in the
                ' row and in Text10, so the line counts as one carton: 0 and 15 become 15 to 15.
                If CDbl(Me.Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Me.Text11.Text : Me.Text10.Text = Me.Text11.Text
                ' Q is the line's total quantity and CTN1 its carton count, e.g. cartons 1 to 8 at
                ' 6 each give CTN1 8 and Q 48. PKITMQTY keeps the same total after the call.
                Rs1.Fields("Q").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text12.Text)
                Rs1.Fields("CTN1").Value = CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1
                PKITMQTY = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text12.Text)
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Me.Text11.Text)
                End If
                ' TTPKG accumulates cartons across calls; a line without a to-number adds 1 only
                ' when a from-number exists.
                TTPKG = TTPKG + CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1
            Else
                ' Without a to-number the line is one carton at most, so Q and PKITMQTY take the
                ' per-carton quantity unchanged.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Me.Text12.Text
                If CDbl(Me.Text10.Text) <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Me.Text12.Text
            End If


            ' The first checked option, in the order 7, 5, 6, 8, 0, 1, 2, 3, 4, sets the CTN code.
            ' Options 5 and 6 leave PKTYPE as already set, and option 8 gives "5PM" when MORE is
            ' "Y". With none checked, CTN keeps the value from the field initialisation.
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
            If CDbl(Me.Text12.Text) <> 0 Then
                Rs1.Fields("SQ").Value = Me.Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' Totals multiply the per-carton figure by the carton count when a range is given,
            ' e.g. 10 cartons at gross 2.5 give TGW 25 and add 25 to TTGW. Net weight gets TNW but
            ' no running total.
            If CDbl(Me.Text13.Text) <> 0 Then
                Rs1.Fields("NW").Value = Me.Text13.Text
                If CDbl(Me.Text11.Text) <> 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Me.Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            If CDbl(Me.Text14.Text) <> 0 Then
                Rs1.Fields("GW").Value = Me.Text14.Text
                If CDbl(Me.Text11.Text) <> 0 Then
                    Rs1.Fields("TGW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)
                    TTGW = TTGW + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)
                Else
                    Rs1.Fields("TGW").Value = Me.Text14.Text
                    TTGW = TTGW + CDbl(Me.Text14.Text)
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            ' Measurement is rounded before multiplying: to 4 decimals when ExpTableStru.FRTCAC is
            ' "2", otherwise to 2. For 0.123456 over 10 cartons TMEA becomes 1.235 or 1.2, and the
            ' same amount is added to TTMEA.
            If CDbl(Me.Text15.Text) <> 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                    If CDbl(Me.Text11.Text) <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                        TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 4)
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                    If CDbl(Me.Text11.Text) <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                        TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 2)
                    End If
                End If

            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            If Trim(Me.Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Me.Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            ' PkTailChr keeps the tail text after the call, blank or not.
            PkTailChr = Me.Text16.Text
            ' HSCODE is written only for case type "RT" and only when Text17 has text; otherwise
            ' it keeps its initial value.
            If CaseType = "RT" Then
                If Trim(Me.Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Me.Text17.Text
                End If
            End If
            ' Header and description values come from the display boxes filled above, not straight
            ' from Rs5; RCN records the source row's ITMREC.
            Rs1.Fields("RCN").Value = Me.Text1147.Text
            Rs1.Fields("CSREC").Value = Me.Text118.Text
            Rs1.Fields("NBR").Value = Me.Text119.Text
            Rs1.Fields("OURNBR").Value = Me.Text120.Text
            Rs1.Fields("PINBR").Value = Me.Text121.Text
            Rs1.Fields("FCTYNBR").Value = Me.Text122.Text
            Rs1.Fields("BRAND").Value = Me.Text125.Text
            Rs1.Fields("MODELA").Value = Me.Text126.Text
            Rs1.Fields("MODELB").Value = Me.Text127.Text
            Rs1.Fields("YEA").Value = Me.Text129.Text
            Rs1.Fields("DES1").Value = Me.Text130.Text
            Rs1.Fields("DES2").Value = Me.Text131.Text
            Rs1.Fields("DES3").Value = Me.Text132.Text
            Rs1.Fields("DES4").Value = Me.Text133.Text
            Rs1.Fields("DES5").Value = Me.Text134.Text
            Rs1.Fields("DES6").Value = Me.Text135.Text
            Rs1.Fields("DES7").Value = Me.Text136.Text
            Rs1.Fields("DES8").Value = Me.Text137.Text
            Rs1.Fields("DES9").Value = Me.Text138.Text
            Rs1.Fields("DES10").Value = Me.Text139.Text
            Rs1.Fields("DESP1").Value = Me.Text140.Text
            Rs1.Fields("DESP2").Value = Me.Text141.Text
            Rs1.Fields("DESP3").Value = Me.Text142.Text
            Rs1.Fields("DESP4").Value = Me.Text143.Text
            Rs1.Fields("DESP5").Value = Me.Text144.Text
            Rs1.Fields("DESP6").Value = Me.Text145.Text
            Rs1.Fields("DESP7").Value = Me.Text146.Text
            Rs1.Fields("DESP8").Value = Me.Text147.Text
            Rs1.Fields("DESP9").Value = Me.Text148.Text
            Rs1.Fields("DESP10").Value = Me.Text149.Text
            Rs1.Fields("DESC1").Value = Me.Text150.Text
            Rs1.Fields("DESC2").Value = Me.Text151.Text
            Rs1.Fields("DESC3").Value = Me.Text152.Text
            Rs1.Fields("DESC4").Value = Me.Text153.Text
            Rs1.Fields("DESC5").Value = Me.Text154.Text
            Rs1.Fields("DESC6").Value = Me.Text155.Text
            Rs1.Fields("DESC7").Value = Me.Text156.Text
            Rs1.Fields("DESC8").Value = Me.Text157.Text
            Rs1.Fields("DESC9").Value = Me.Text158.Text
            Rs1.Fields("DESC10").Value = Me.Text159.Text
            Rs1.Fields("DESE1").Value = Me.Text160.Text
            Rs1.Fields("DESE2").Value = Me.Text161.Text
            Rs1.Fields("DESE3").Value = Me.Text162.Text
            Rs1.Fields("DESE4").Value = Me.Text163.Text
            Rs1.Fields("DESE5").Value = Me.Text164.Text
            Rs1.Fields("DESE6").Value = Me.Text165.Text
            Rs1.Fields("DESE7").Value = Me.Text166.Text
            Rs1.Fields("DESE8").Value = Me.Text167.Text
            Rs1.Fields("DESE9").Value = Me.Text168.Text
            Rs1.Fields("DESE10").Value = Me.Text169.Text
            Rs1.Fields("QUP").Value = ExpTableStru.MQUP
            Rs1.Fields("UNIT").Value = Me.Text170.Text
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Me.Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"
            ' When appending, ITMREC and CTNIDX are Rs1.RecordCount plus one; otherwise they are
            ' PKREC + 1, the slot opened by the renumbering loop.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea

            Rs1.Update()
            ' After an insert under "PKAM", PKREC advances so the next inserted line goes after
            ' this one.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If

            ' Rs5 is requeried and sought again so the source row is current before its quantity
            ' slots are edited.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
            End If

            VOTP1 = "N"

            ' PK01..PK10 pair with BQ01..BQ10 as packing-number and quantity slots, scanned in
            ' order. A slot already holding ExpTableStru.PKNO gets QTYCHK added; otherwise the
            ' first null or blank slot takes PKNO and QTYCHK. Setting CI to 11 ends the loop at
            ' the first hit. An empty slot ahead of a matching one is filled first, and if all ten
            ' slots hold other numbers nothing is booked.
            For CI = 1 To 10
                OTEXPN = "PK" & Format(CI, "00")
                BB = "BQ" & Format(CI, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        CI = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        CI = 11
                    End If
                End If
            Next
            ' Rs5 is updated twice: once for the slot change, and again after the total and the
            ' cleared fields are set.
            Rs5.Update()
            ' TSHQTY is rebuilt as the sum of the ten BQ slots, e.g. 120 and 48 in two slots give
            ' 168; MEMK and BQ18 to BQ20 are cleared in the same update.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Fields("MEMK").Value = ""
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is reset so a later call starts without this line's quantity.
            QTYCHK = 0
            TEMPI = "N"

            If NETORSIN <> "NET1" And NETORSIN <> "SIN" Then

            Else

            End If


        Else
            ' With all ten description boxes Text18 to Text117 blank, no row is added. When
            ' OptItem8 is checked, NMK "L" goes on the last line when appending, or on the line at
            ' PKREC when inserting.
            If Trim(Me.Text18.Text) = "" And Trim(Me.Text19.Text) = "" And Trim(Me.Text110.Text) = "" And Trim(Me.Text111.Text) = "" And Trim(Me.Text112.Text) = "" And Trim(Me.Text113.Text) = "" And Trim(Me.Text114.Text) = "" And Trim(Me.Text115.Text) = "" And Trim(Me.Text116.Text) = "" And Trim(Me.Text117.Text) = "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked = True Then

                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        ' Seek leaves EOF when PKREC is not found, and the mark is then skipped.
                        If Not Rs1.EOF Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                End If

            Else
                If Para2 = "IN" Then

                    ' Same renumbering as the item path, except that CTNIDX is also set to one
                    ' more than the new ITMREC.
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
                ' A description line carries the carton range, weights and measurement like an
                ' item line, but Q and SQ are 0 and nothing is booked back to Rs5.
                Rs1.AddNew()
                For HHH = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(HHH).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(HHH).Value = ""
                    Else
                        Rs1.Fields(HHH).Value = 0
                    End If
                Next
                If CDbl(Me.Text10.Text) <> 0 Then
                    Rs1.Fields("PK1").Value = Me.Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If CDbl(Me.Text11.Text) = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Me.Text10.Text)
                        End If
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If CDbl(Me.Text11.Text) <> 0 Then
                    Rs1.Fields("PK2").Value = Me.Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If CDbl(Me.Text10.Text) = 0 Then Rs1.Fields("PK1").Value = Me.Text11.Text : Me.Text10.Text = Me.Text11.Text
                    Rs1.Fields("CTN1").Value = CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1

                    TTPKG = TTPKG + CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Me.Text11.Text)
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If CDbl(Me.Text10.Text) <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                If CDbl(Me.Text13.Text) <> 0 Then
                    Rs1.Fields("NW").Value = Me.Text13.Text
                    If CDbl(Me.Text11.Text) <> 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text13.Text)

                    Else
                        Rs1.Fields("TNW").Value = Me.Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If CDbl(Me.Text14.Text) <> 0 Then
                    Rs1.Fields("GW").Value = Me.Text14.Text
                    If CDbl(Me.Text11.Text) <> 0 Then
                        TTGW = TTGW + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)

                        Rs1.Fields("TGW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)

                    Else
                        TTGW = TTGW + CDbl(Me.Text14.Text)

                        Rs1.Fields("TGW").Value = Me.Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If CDbl(Me.Text15.Text) <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                        If CDbl(Me.Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 4)
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                        If CDbl(Me.Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0

                End If
                If Trim(Me.Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Me.Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Me.Text16.Text
                ' Here HSCODE is written for case type "RT" even when Text17 is blank.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Me.Text17.Text
                End If
                ' The same ten description boxes fill all four description sets DES, DESP, DESC
                ' and DESE.
                Rs1.Fields("DES1").Value = Me.Text18.Text
                Rs1.Fields("DES2").Value = Me.Text19.Text
                Rs1.Fields("DES3").Value = Me.Text110.Text
                Rs1.Fields("DES4").Value = Me.Text111.Text
                Rs1.Fields("DES5").Value = Me.Text112.Text
                Rs1.Fields("DES6").Value = Me.Text113.Text
                Rs1.Fields("DES7").Value = Me.Text114.Text
                Rs1.Fields("DES8").Value = Me.Text115.Text
                Rs1.Fields("DES9").Value = Me.Text116.Text
                Rs1.Fields("DES10").Value = Me.Text117.Text

                Rs1.Fields("DESP1").Value = Me.Text18.Text
                Rs1.Fields("DESP2").Value = Me.Text19.Text
                Rs1.Fields("DESP3").Value = Me.Text110.Text
                Rs1.Fields("DESP4").Value = Me.Text111.Text
                Rs1.Fields("DESP5").Value = Me.Text112.Text
                Rs1.Fields("DESP6").Value = Me.Text113.Text
                Rs1.Fields("DESP7").Value = Me.Text114.Text
                Rs1.Fields("DESP8").Value = Me.Text115.Text
                Rs1.Fields("DESP9").Value = Me.Text116.Text
                Rs1.Fields("DESP10").Value = Me.Text117.Text

                Rs1.Fields("DESC1").Value = Me.Text18.Text
                Rs1.Fields("DESC2").Value = Me.Text19.Text
                Rs1.Fields("DESC3").Value = Me.Text110.Text
                Rs1.Fields("DESC4").Value = Me.Text111.Text
                Rs1.Fields("DESC5").Value = Me.Text112.Text
                Rs1.Fields("DESC6").Value = Me.Text113.Text
                Rs1.Fields("DESC7").Value = Me.Text114.Text
                Rs1.Fields("DESC8").Value = Me.Text115.Text
                Rs1.Fields("DESC9").Value = Me.Text116.Text
                Rs1.Fields("DESC10").Value = Me.Text117.Text

                Rs1.Fields("DESE1").Value = Me.Text18.Text
                Rs1.Fields("DESE2").Value = Me.Text19.Text
                Rs1.Fields("DESE3").Value = Me.Text110.Text
                Rs1.Fields("DESE4").Value = Me.Text111.Text
                Rs1.Fields("DESE5").Value = Me.Text112.Text
                Rs1.Fields("DESE6").Value = Me.Text113.Text
                Rs1.Fields("DESE7").Value = Me.Text114.Text
                Rs1.Fields("DESE8").Value = Me.Text115.Text
                Rs1.Fields("DESE9").Value = Me.Text116.Text
                Rs1.Fields("DESE10").Value = Me.Text117.Text

                ' NMK and CTN tag the line by whether OptItem8 is checked: "Y" with "5PDES",
                ' otherwise "L" with "4MDES".
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y"
                    Rs1.Fields("CTN").Value = "5PDES"
                Else
                    Rs1.Fields("NMK").Value = "L"
                    Rs1.Fields("CTN").Value = "4MDES"
                End If

                ' When appending, the line is numbered from Rs1.RecordCount plus one; when
                ' inserting it uses PKREC + DD, and DD then increments.
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    Rs1.Fields("ITMREC").Value = PKREC + DD
                    Rs1.Fields("CTNIDX").Value = PKREC + DD
                    DD = DD + 1

                End If
                Rs1.Update()
                ' In insert mode PKREC advances whatever Para holds, while the item path also
                ' requires Para "PKAM".
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If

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
                        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then

                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region
End Class
