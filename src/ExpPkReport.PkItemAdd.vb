' Records one packing-list line on the ExpPkReport form. It loads the item whose ITMREC equals
' RECN from Rs5 into the form's display boxes, normalises the carton entry boxes Text10–Text15,
' and then writes a new row into Rs1. When TXT1SHOW is "1", the row is an item line copied from
' the item record, with carton range, quantities, weights and measurement, and the item's shipped
' quantities and packing-number slots in Rs5 are updated. Otherwise the row is a free-text line
' built from the ten boxes Text18–Text117; if those boxes are all blank, an existing line may be
' marked and no row is added. Para and Para2 choose between appending and inserting after PKREC,
' and the form-level totals TTPKG, TTGW, TTMEA and LASTPKG grow as rows are written before control
' passes to Text1ReShow, PiNbrChs or PkItemChoose.
Imports ADODB

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works entirely on form state rather than parameters. It reads RECN, PKREC, PKNO, PINO,
    ''' QTYCHK, Para, Para2, MORE and TXT1SHOW, and it changes PKREC, LASTPKG, TTPKG, TTGW, TTMEA,
    ''' QTYCHK and PkItemTrn along the way.
    ''' </summary>
    Public Sub PkItemAdd()
        ' A starts at 1 and is used only as the offset for the inserted free-text row's ITMREC.
        Dim A As Integer
        A = 1
        ' Requery reloads Rs5 so the seek sees current data, and the index has to be set before
        ' Seek can match on ITMREC. RECN must name an existing item, because every field read
        ' below assumes Seek left a current row.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' Text1147 keeps the item's own record number; it is written to the new row as RCN.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' When the item has no CSREC, its ITMREC stands in, so Text118 (saved as CSREC) is never
        ' empty.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If
        ' NBR and OURNBR are read with no IsDBNull test. The same goes for the DES, DESP, DESC and
        ' DESE groups, UNIT and QUP. A Null in any of them makes the assignment fail, so only the
        ' guarded fields may be Null in the item record.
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
        ' Text123, Text124, Text128 and Text171 are cleared here and never copied to Rs1.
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

        ' MQUP carries QUP past the later Rs5 requery and becomes the new row's QUP.
        MQUP = Rs5.Fields("QUP").Value

        ' Both branches normalise the six boxes the same way. A blank box becomes 0, and any other
        ' entry is rewritten as its Double value, so "007" turns into "7" and a non-numeric entry
        ' makes CDbl throw.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                ' Every later test such as Text10.Text <> 0 converts the box's string to a number,
                ' so this step must leave a number in every box.
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 takes the start carton only when Text10 was filled in; a blank start leaves
                ' IPK1 as it was.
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
        ' TXT1SHOW "1" builds an item line from the item record; any other value builds or closes
        ' a free-text line.
        If TXT1SHOW = "1" Then
            ' When inserting, every row after PKREC moves up one ITMREC, starting from the last
            ' row so no two rows share a number mid-loop. For example, with rows 1–5 and PKREC 3,
            ' row 5 becomes 6, row 4 becomes 5, and the loop stops at 3, leaving 4 free for the
            ' new row. This loop shifts ITMREC only.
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
            ' Every field of the new row is filled first so none stays Null. ADO type 202
            ' (adVarWChar) gets an empty string, and every other type gets 0.
            Rs1.AddNew()
            Dim J As Integer
            For J = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields.Item(J).Type = 202 Then
                    Rs1.Fields.Item(J).Value = ""
                Else
                    Rs1.Fields.Item(J).Value = 0
                End If
            Next J

            ' Text10 is the first carton number. A non-zero start sets PK1 and the "NO." prefix in
            ' S1.
            If Text10.Text <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
                ' With no end number, the start carton is also the last one, so LASTPKG becomes
                ' the start. In insert mode (Para2 "IN") LASTPKG keeps its current value on this
                ' and every later path.
                If Text11.Text = 0 Then
                    If Para2 <> "IN" Then
                        LASTPKG = CDbl(Text10.Text)
                    End If
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                    Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                    Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                    Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Else
                    If Para2 <> "IN" Then
                        LASTPKG = CDbl(Text11.Text)
                    End If
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                    Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                    Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                    Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                ' A line without a start carton gets its PKTYPE from the option buttons: "M" for
                ' OptItem7, "P" for OptItem8, otherwise blank.
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
                If OptItem7.Checked = True Then
                    Rs1.Fields("PKTYPE").Value = "M"
                Else
                    If OptItem8.Checked = True Then
                        Rs1.Fields("PKTYPE").Value = "P"
                    Else
                        Rs1.Fields("PKTYPE").Value = ""
                    End If
                End If
            End If
            ' Text11 is the last carton number. A non-zero end makes a range "start - end", and
            ' its carton count is end − start + 1.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' With only an end number, PK1 and Text10 take the same value, so CTN1 and the
                ' totals below count one carton.
                If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
                ' For example, cartons 5 to 12 at 24 per carton give 8 cartons, so Q and PKITMQTY
                ' become 192 and TTPKG grows by 8. An end below the start gives a count of zero or
                ' less, and that count flows through unchanged.
                Rs1.Fields("Q").Value = ((Text11.Text - Text10.Text) + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text) + 1
                PKITMQTY = ((Text11.Text - Text10.Text) + 1) * Text12.Text
                If Para2 <> "IN" Then
                    LASTPKG = CDbl(Text11.Text)
                End If
                TTPKG = TTPKG + ((Text11.Text - Text10.Text) + 1)
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
            Else
                ' Without an end number the line holds Text12 as its whole quantity. It counts as
                ' one carton, in CTN1 and TTPKG, only when a start number exists.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                End If
                PKITMQTY = Text12.Text
            End If
            ' SQ is the per-carton quantity as typed, or 0.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' NW is the per-carton net weight, and TNW multiplies it by the carton count. For
            ' example, 10.5 over 8 cartons gives 84. Net weight has no running total here; only
            ' gross weight (TTGW) and measurement (TTMEA) do.
            If Text13.Text <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TNW").Value = ((Text11.Text - Text10.Text) + 1) * Text13.Text
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            ' GW and TGW follow the same rule as net weight, and the line's TGW is also added to
            ' the form-wide TTGW.
            If Text14.Text <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = ((Text11.Text - Text10.Text) + 1) * Text14.Text
                    TTGW = TTGW + ((Text11.Text - Text10.Text) + 1) * Text14.Text
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            ' FRTCAC "2" keeps four decimals of the per-carton measurement, and any other value
            ' keeps two. Rounding happens before the carton count is applied. For example,
            ' 0.123456 over 8 cartons gives 0.1235 × 8 = 0.988 with four decimals, but 0.12 × 8 =
            ' 0.96 with two.
            If Text15.Text <> 0 Then
                If FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = System.Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = System.Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (System.Math.Round(CDbl(Text15.Text), 4))
                    End If
                Else
                    Rs1.Fields("MEA").Value = System.Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 2)
                    Else
                        Rs1.Fields("TMEA").Value = System.Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + System.Math.Round(CDbl(Text15.Text), 2)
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
            ' PkTailChr keeps the tail text even when it is blank.
            PkTailChr = Text16.Text
            ' HSCODE is taken only for CaseType "RT" and only when Text17 is not blank; otherwise
            ' it keeps its initial value.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' The item details are copied from the display boxes, not straight from Rs5, so
            ' whatever those boxes hold at this moment is what gets saved.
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
            ' PIODNB comes from PINO. The standard-package test below also requires it to be
            ' non-blank.
            Rs1.Fields("PIODNB").Value = PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            ' SHMK is "D" when OptFcty is checked and "A" otherwise. The same option decides which
            ' Rs5 quantities grow further down.
            If OptFcty.Checked = True Then
                Rs1.Fields("SHMK").Value = "D"
            Else
                Rs1.Fields("SHMK").Value = "A"
            End If
            ' Appending (Para "PKAD" or Para2 "AD") numbers the row after the current record
            ' count. Every other mode uses PKREC + 1, the slot the shift loop freed when Para2 is
            ' "IN". CTNIDX always equals ITMREC on this path.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea
            Rs1.Update()

            ' The captions are rebuilt from the row just saved, so they show the final NBR,
            ' OURNBR, FCTYNBR and PINBR.
            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
            ' PKREC advances only for Para "PKAD"… rather only when Para is "PKAM" and Para2 is
            ' "IN", so the next inserted line lands after this one.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If
            ' Rs5 is requeried and repositioned on the same item, because the Rs1 work above
            ' leaves its position uncertain.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
            ' QTYCHK is always added to PSHQTY. Only a non-factory line (OptFcty unchecked) also
            ' adds it to PARQTY and TARQTY.
            If OptFcty.Checked = True Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
            Else
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
                Rs5.Fields("PARQTY").Value = Rs5.Fields("PARQTY").Value + QTYCHK
                Rs5.Fields("TARQTY").Value = Rs5.Fields("TARQTY").Value + QTYCHK
            End If
            ' DoStdPkgToPiFcty runs only when the saved line has a start carton, net and gross
            ' weight, measurement, per-carton quantity and a PI number. For CaseType STA, STB or
            ' STM this check always applies; for other case types it applies only when OptStdPk is
            ' checked.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If OptStdPk.Checked = True Then
                    If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If

            ' PK01–PK10 hold packing numbers and BQ01–BQ10 their quantities for this item. The
            ' scan adds QTYCHK to the slot already holding PKNO, or else claims the first blank
            ' slot for it. For example, PK01 "A", PK02 "B", PK03 blank and PKNO "C" give PK03 "C"
            ' and BQ03 = QTYCHK. If all ten slots hold other numbers, QTYCHK lands in none of
            ' them.
            VOTP1 = "N"
            Dim J1 As Integer
            For J1 = 1 To 10
                OTEXPN = "PK" & Format(J1, "00")
                BB = "BQ" & Format(J1, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        ' Setting J1 to 11 ends the For loop after this pass, so at most one slot
                        ' is touched.
                        J1 = 11
                    End If
                Else
                    ' VOTP1 becomes "Y" only together with the exit above, so it is always "N"
                    ' here and the first blank slot is claimed. The scan never looks past a blank
                    ' slot.
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        J1 = 11
                    End If
                End If
            Next J1
            ' The slot write is saved first, so TSHQTY is then recomputed as the sum of all ten BQ
            ' values, including the quantity just added.
            Rs5.Update()
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Update()
            ' Clearing QTYCHK keeps the same quantity from being added again by a later call.
            QTYCHK = 0
            TEMPI = "N"
            ' PkItemTrn counts item lines only while ExpBrarorexA.TutorStatus is "Y" or "X".
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                PkItemTrn = PkItemTrn + 1
            End If
            ' The next step depends on the options. Opt7True "Y", or Opt8True "Y" with MORE "N",
            ' goes to Text1ReShow. MORE "Y" with Opt8True "Y" goes to PiNbrChs. Every remaining
            ' case goes to PkItemChoose when inserting and to PiNbrChs otherwise.
            If OptItem7.Checked = True Or OptItem8.Checked = True Then
                If Opt7True = "Y" Then
                    Text1ReShow()
                Else
                    If Opt8True = "Y" And MORE = "N" Then
                        Text1ReShow()
                    Else
                        If MORE = "Y" And Opt8True = "Y" Then
                            PiNbrChs()
                        Else
                            If Para2 = "IN" Then
                                PkItemChoose()
                            Else
                                PiNbrChs()
                            End If
                        End If
                    End If
                End If
            Else
                If Para2 = "IN" Then
                    PkItemChoose()
                Else
                    PiNbrChs()
                End If
            End If
        Else
            ' If all ten free-text boxes are blank, no row is added. With OptItem8 checked, an
            ' existing row's NMK is set to "L" before moving on. Rs5 is read at the top of the
            ' method, but this branch writes nothing back to it and leaves QTYCHK untouched.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                ' This test and the Para2 "IN" test below are independent, so Para "PKAD" together
                ' with Para2 "IN" runs both.
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' In append mode the row marked is the one with the highest ITMREC.
                        Rs1.MoveLast()
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                    PiNbrChs()
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' In insert mode the row marked is the one at PKREC; the EOF check skips
                        ' the update when no row has that number.
                        Rs1.Seek(PKREC)
                        If Not Rs1.EOF Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                    PkItemChoose()
                End If
            Else
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Same shift as the item path, except that CTNIDX is kept equal to the new
                    ' ITMREC here.
                    Do While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                Rs1.AddNew()
                Dim J As Integer
                For J = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields.Item(J).Type = 202 Then
                        Rs1.Fields.Item(J).Value = ""
                    Else
                        Rs1.Fields.Item(J).Value = 0
                    End If
                Next J
                ' The carton range is handled as for item lines. Here PKTYPE is not set, and only
                ' the carton-count caption is refreshed.
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If Text11.Text = 0 Then
                        If Para2 <> "IN" Then
                            LASTPKG = CDbl(Text10.Text)
                        End If
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Text11.Text <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text) + 1
                    TTPKG = TTPKG + ((Text11.Text - Text10.Text) + 1)
                    If Para2 <> "IN" Then
                        LASTPKG = CDbl(Text11.Text)
                    End If
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                End If
                ' A free-text line carries no quantity, so Q and SQ stay 0 whatever Text12 holds.
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                If Text13.Text <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TNW").Value = ((Text11.Text - Text10.Text) + 1) * Text13.Text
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
                        TTGW = TTGW + ((Text11.Text - Text10.Text) + 1) * Text14.Text
                        Rs1.Fields("TGW").Value = ((Text11.Text - Text10.Text) + 1) * Text14.Text
                    Else
                        TTGW = TTGW + Text14.Text
                        Rs1.Fields("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Text15.Text <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = System.Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1.Fields("TMEA").Value = System.Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (System.Math.Round(CDbl(Text15.Text), 4))
                        End If
                    Else
                        Rs1.Fields("MEA").Value = System.Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text) + 1) * System.Math.Round(CDbl(Text15.Text), 2)
                        Else
                            Rs1.Fields("TMEA").Value = System.Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + System.Math.Round(CDbl(Text15.Text), 2)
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
                ' For CaseType "RT" the free-text line takes Text17 as HSCODE even when it is
                ' blank.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
                ' The same ten lines Text18–Text117 fill all four description sets: DES, DESP,
                ' DESC and DESE.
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
                ' A free-text row gets NMK "Y" when OptItem8 is checked and "L" otherwise. A later
                ' blank submit turns a "Y" row into "L".
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y"
                Else
                    Rs1.Fields("NMK").Value = "L"
                End If
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    ' A is still 1 at this point, so the row lands at PKREC + 1, just like an item
                    ' line.
                    Rs1.Fields("ITMREC").Value = PKREC + A
                    Rs1.Fields("CTNIDX").Value = PKREC + A
                    A = A + 1
                End If
                Rs1.Update()
                ' Unlike the item path, PKREC advances here whenever Para2 is "IN", whatever Para
                ' is.
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
                ' PkItemTrn is counted before Text1ReShow and PiNbrChs but not before
                ' PkItemChoose. That means insert mode never counts a free-text line, except when
                ' OptItem8 is checked and MORE is "N".
                If OptItem8.Checked = True Then
                    If MORE = "N" Then
                        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        Text1ReShow()
                    Else
                        If Para2 = "IN" Then
                            PkItemChoose()
                        Else
                            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                                PkItemTrn = PkItemTrn + 1
                            End If
                            PiNbrChs()
                        End If
                    End If
                Else
                    If Para2 = "IN" Then
                        PkItemChoose()
                    Else
                        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        PiNbrChs()
                    End If
                End If
            End If
        End If
    End Sub
End Class
