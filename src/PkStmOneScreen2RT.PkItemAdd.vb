' Adds one packing-list row to Rs1 for the source item that RECN locates in Rs5, then books the
' packed quantity back onto that item. The item's fields are first loaded into the form's text
' boxes. The carton range, quantity, weights and measurement in Text10–Text15 become carton counts
' and totals, and the text boxes are then written into a new Rs1 record. Para2 sets the placement:
' "AD" appends, "IN" opens a gap after PKREC by renumbering later rows, and any other value uses
' PKREC + 1 without renumbering. Running totals TTPKG, TTGW and TTMEA, plus LASTPKG, PKREC and
' PKITMQTY, are updated as shared state; QTYCHK is used and then cleared before the Rs1 display
' start is set and PkItemChoose is called.
Imports ADODB

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Sub PkItemAdd()
        Dim X As Integer
        Dim DMX As Integer
        X = 1
        ' Requery refreshes Rs5 before the lookup, and Index must name ITMREC before Seek can use
        ' it; RECN is converted to Double to match the index key.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' Text1147 keeps the source ITMREC, which is later written to the new row's RCN field.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' A null CSREC falls back to the item's own ITMREC, so the new row's CSREC is never blank
        ' for lack of a source value.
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
        ' Text123, Text124, Text128 and Text171 are cleared but are not read from Rs5 and are not
        ' copied into the new Rs1 row.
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
        If IsDBNull(Rs5.Fields("FCTY").Value) Then
            Text172.Text = ""
        Else
            Text172.Text = Rs5.Fields("FCTY").Value
        End If
        ' MQUP carries QUP straight from Rs5 to the new row's QUP field; it does not pass through
        ' a text box.
        MQUP = Rs5.Fields("QUP").Value
        ' A blank box becomes 0 and any other entry is rewritten through CDbl, so the later
        ' comparisons such as Text10.Text <> 0 and the carton arithmetic always see numeric text.
        ' IPK1 is set only on the Else path, when Text10 was not blank.
        If Trim(Text10.Text) = "" Then Text10.Text = 0 Else Text10.Text = CDbl(Text10.Text) : IPK1 = CDbl(Text10.Text)
        If Trim(Text11.Text) = "" Then Text11.Text = 0 Else Text11.Text = CDbl(Text11.Text)
        If Trim(Text12.Text) = "" Then Text12.Text = 0 Else Text12.Text = CDbl(Text12.Text)
        If Trim(Text13.Text) = "" Then Text13.Text = 0 Else Text13.Text = CDbl(Text13.Text)
        If Trim(Text14.Text) = "" Then Text14.Text = 0 Else Text14.Text = CDbl(Text14.Text)
        If Trim(Text15.Text) = "" Then Text15.Text = 0 Else Text15.Text = CDbl(Text15.Text)

        ' For insertion, walk backward from the highest ITMREC and add 1 to every row above PKREC,
        ' so the slot at PKREC + 1 becomes free. For example, with PKREC 5 and rows 1–8: 8→9, 7→8
        ' and 6→7, then the loop stops at 5.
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
        Rs1.AddNew()
        ' Each field of the new record gets a default: "" for type 202 (adVarWChar in ADO) and 0
        ' for any other type. Fields that are not set later therefore keep these values and are
        ' not left null.
        For DMX = 0 To Rs1.Fields.Count - 1
            If Rs1.Fields(DMX).Type = 202 Then
                Rs1.Fields(DMX).Value = ""
            Else
                Rs1.Fields(DMX).Value = 0
            End If
        Next
        ' Text10 is the first carton number. LASTPKG becomes the last carton number (Text11 if
        ' set, else Text10), but only when not inserting; in "IN" mode it is left unchanged.
        If Text10.Text <> 0 Then
            Rs1.Fields("PK1").Value = Text10.Text : Rs1.Fields("S1").Value = "NO." : If Text11.Text = 0 Then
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
            Rs1.Fields("PKTYPE").Value = ""
        Else
            Rs1.Fields("PK1").Value = 0
            Rs1.Fields("S1").Value = ""
        End If
        If Text11.Text <> 0 Then
            ' When only the end number is given, PK1 and Text10 are set to Text11, so the range
            ' counts as one carton in the formulas that follow.
            Rs1.Fields("PK2").Value = Text11.Text : Rs1.Fields("S2").Value = "-" : Rs1.Fields("A1").Value = "@" : If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
            ' Carton count is Text11 − Text10 + 1, and quantity is that count times the per-carton
            ' quantity in Text12. For example, cartons 5 to 8 with 12 each give CTN1 4, Q 48 and
            ' PKITMQTY 48, and TTPKG rises by 4.
            Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text : Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
            PKITMQTY = (Text11.Text - Text10.Text + 1) * Text12.Text
            If Para2 = "IN" Then
                LASTPKG = LASTPKG
            Else
                LASTPKG = CDbl(Text11.Text)
            End If
            TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
        Else
            Rs1.Fields("PK2").Value = 0 : Rs1.Fields("S2").Value = "" : Rs1.Fields("A1").Value = ""
            Rs1.Fields("Q").Value = Text12.Text
            ' With no end number, CTN1 is 1 and TTPKG is incremented only when a start number
            ' exists; otherwise CTN1 keeps its default 0.
            If Text10.Text <> 0 Then Rs1.Fields("CTN1").Value = 1 : TTPKG = TTPKG + 1
            PKITMQTY = Text12.Text
        End If

        ' The checked option sets PKTYPE and the CTN code. OptItem8 uses "5PM" instead of "5P"
        ' when MORE is "Y". When no option is checked, CTN keeps the default from the
        ' initialisation loop.
        If OptItem7.Checked = True Then
            Rs1.Fields("PKTYPE").Value = "M"
            Rs1.Fields("CTN").Value = "4M7"

        ElseIf OptItem5.Checked = True Then
            Rs1.Fields("PKTYPE").Value = "M"
            Rs1.Fields("CTN").Value = "4M5"

        ElseIf OptItem6.Checked = True Then
            Rs1.Fields("PKTYPE").Value = "M"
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

        If Text12.Text <> 0 Then
            Rs1.Fields("SQ").Value = Text12.Text
        Else
            Rs1.Fields("SQ").Value = 0
        End If
        ' Per-carton net weight goes to NW, and TNW is NW times the carton count when a range is
        ' given. Unlike gross weight and measurement, net weight adds to no running total.
        If Text13.Text <> 0 Then
            Rs1.Fields("NW").Value = Text13.Text
            If Text11.Text <> 0 Then
                Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
            Else
                Rs1.Fields("TNW").Value = Text13.Text
            End If
        Else
            Rs1.Fields("NW").Value = 0 : Rs1.Fields("TNW").Value = 0
        End If
        ' Gross weight is handled like net weight, but its total is also added to TTGW.
        If Text14.Text <> 0 Then
            Rs1.Fields("GW").Value = Text14.Text
            If Text11.Text <> 0 Then
                Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text
            Else
                Rs1.Fields("TGW").Value = Text14.Text
                TTGW = TTGW + Text14.Text
            End If
        Else
            Rs1.Fields("GW").Value = 0 : Rs1.Fields("TGW").Value = 0
        End If
        If Text15.Text <> 0 Then
            ' With FRTCAC "2" the measurement is rounded to 4 decimals, otherwise to 2, before it
            ' is multiplied. For example, 0.123456 over 3 cartons gives TMEA 0.3705 with 4
            ' decimals, or 0.12 × 3 = 0.36 with 2. TTMEA accumulates the same total.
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
            Rs1.Fields("MEA").Value = 0 : Rs1.Fields("TMEA").Value = 0
        End If
        If Trim(Text16.Text) <> "" Then
            Rs1.Fields("PKTL").Value = Text16.Text
        Else
            Rs1.Fields("PKTL").Value = ""
        End If
        ' PkTailChr is always updated from Text16, even when it is blank.
        PkTailChr = Text16.Text
        ' HSCODE is written only for CaseType "RT" with a non-blank Text17; in every other case it
        ' keeps the default from the initialisation loop.
        If CaseType = "RT" Then
            If Trim(Text17.Text) <> "" Then
                Rs1.Fields("HSCODE").Value = Text17.Text
            End If
        End If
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
        Rs1.Fields("QUP").Value = MQUP
        Rs1.Fields("UNIT").Value = Text170.Text

        ' PIODNB gets PINO. A blank value here blocks the DoStdPkgToPiFcty call further down.
        Rs1.Fields("PIODNB").Value = PINO
        Rs1.Fields("FCTY").Value = Text172.Text

        Rs1.Fields("OTR5").Value = DEPTCODE
        Rs1.Fields("SHMK").Value = "D"
        ' "AD" numbers the row after the current record count. Every other mode uses PKREC + 1,
        ' which in "IN" mode is the gap opened by the renumbering loop. ITMREC and CTNIDX always
        ' receive the same number.
        If Para2 = "AD" Then
            Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
            Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
        Else
            Rs1.Fields("ITMREC").Value = PKREC + 1
            Rs1.Fields("CTNIDX").Value = PKREC + 1
        End If
        Rs1.Fields("CFTCBM").Value = MainItemMea
        Rs1.Update()
        ' Advancing PKREC after the insert makes PKREC point at the new row, so a following insert
        ' lands after it.
        If Para2 = "IN" Then
            PKREC = PKREC + 1
        End If
        ' Rs5 is sought again after the Rs1 work before the shipped quantities are added. The
        ' QTYCHK added to TSHQTY here is overwritten later, when TSHQTY is recomputed from the BQ
        ' slots.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
        Rs5.Fields("TSHQTY").Value = Rs5.Fields("TSHQTY").Value + QTYCHK
        Rs5.Fields("PSTKQ").Value = CDbl(Text211.Text)
        Rs5.Fields("STK").Value = CDbl(Text212.Text)

        If CaseType <> "ELLEVAN" Then
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                ' Standard packing goes on to DoStdPkgToPiFcty only when carton number, net
                ' weight, gross weight, measurement and quantity are all nonzero and PIODNB is not
                ' blank. CaseType ELLEVAN never takes this path.
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    Call DoStdPkgToPiFcty()
                End If
            Else
                ' Other case types apply the same nonzero-and-PIODNB condition as the standard
                ' types.
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    Call DoStdPkgToPiFcty()
                End If
            End If
        End If

        VOTP1 = "N"
        ' PK01–PK10 are slots for pack numbers, and each has a matching quantity field, BQ01–BQ10.
        ' A slot equal to PKNO gets QTYCHK added to its BQ field. Otherwise the first null or
        ' blank slot takes PKNO with QTYCHK. Setting X to 11 ends the loop after either case. A
        ' blank slot that comes before a later slot holding PKNO is still the one used, and if all
        ' ten slots hold other numbers nothing is recorded.
        For X = 1 To 10
            OTEXPN = "PK" + Format(X, "00")
            BB = "BQ" + Format(X, "00")
            If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                If Rs5.Fields(OTEXPN).Value = PKNO Then
                    VOTP1 = "Y"
                    Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                    X = 11
                End If
            Else
                If VOTP1 = "N" Then
                    Rs5.Fields(OTEXPN).Value = PKNO
                    Rs5.Fields(BB).Value = QTYCHK
                    X = 11
                End If
            End If

        Next
        ' After saving the slot change, TSHQTY is rebuilt as the sum of BQ01–BQ10 and saved again.
        ' This replaces the increment made earlier.
        Rs5.Update()
        Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
        Rs5.Update()


        ' QTYCHK is cleared once it has been added to PSHQTY and the BQ slot, so a later call does
        ' not count it twice.
        QTYCHK = 0 : QTYCHK2 = 0
        TEMPI = "N"
        If NETORSIN <> "NET1" And NETORSIN <> "SIN" Then

        Else

        End If

        If TutorStatus = "Y" Or TutorStatus = "X" Then
        End If

        If Para2 = "AD" Or Para2 = "IN" Then
            If Rs5.Fields("PSHQTY").Value <> OPKTQ Then
            End If
        End If
        If Para2 = "DL" Then
            If Rs5.Fields("PSHQTY").Value <> OPKTQ Then
            End If
        End If


        ' After an append, when the last ITMREC is above 20, the display start BgnItemRs1 is
        ' placed 15 rows before the end. For example, a last row of 30 gives a start of 15.
        If Para2 = "AD" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            If Rs1.Fields("ITMREC").Value > 20 Then
                PkBackRec = 15
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Rs1.Seek(Rs1.Fields("ITMREC").Value - 15)
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
            End If
        End If

        ' After an insert, PKREC is the new row's ITMREC. When that number is above 20, the
        ' display starts two rows before it: an insert at 25 gives BgnItemRs1 23.
        If Para2 = "IN" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            If Rs1.EOF = False Then
                If Rs1.Fields("ITMREC").Value > 20 Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC - 2)
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    BeginShowRs1 = "N"
                End If
                ' The entry boxes are disabled after an insert. The message below tells the user
                ' to click the [序號] button before inserting another item.
                Text10.Enabled = False
                Text11.Enabled = False
                Text12.Enabled = False
                Text13.Enabled = False
                Text14.Enabled = False
                Text15.Enabled = False
                Text16.Enabled = False
                Text17.Enabled = False
                Text20.Enabled = False
                Text21.Enabled = False
                Text22.Enabled = False
                Text23.Enabled = False
                Text24.Enabled = False
                Text25.Enabled = False
                Text26.Enabled = False
                Text27.Enabled = False
                Text28.Enabled = False
                Text29.Enabled = False
                Text210.Enabled = False

            End If
        End If
        ' InputTrn is set to "1" before PkItemChoose, which runs in every mode after the display
        ' start and enabled states have been set.
        InputTrn = "1"
        Call PkItemChoose()
        If Para2 = "IN" Then
            ' The message reports the row number, PKREC, at which the item was inserted into the
            ' packing list.
            MsgBox("資料已經插入到裝箱單的第 " & PKREC & " 筆. 如還要插別項請先點 [序號] !! ", MsgBoxStyle.OkOnly)
        End If
    End Sub
End Class
