' Adds one packing-list line to Rs1 for the item record in Rs5 that RECN selects. A line is either
' a quantity line, which copies the item's numbers, descriptions and unit price, or a free-text
' line built from ten description boxes. The carton range in Text10 to Text11, with per-carton
' quantity, weights and measure in Text12 to Text15, sets each line's totals and the shared
' running totals TTPKG, TTGW, TTMEA and LASTPKG. Insert mode (Para2 "IN") first renumbers the
' lines after PKREC, then advances PKREC. On a quantity line the item's shipped quantities and
' per-package slots are also updated. Control then passes to Text1ReShow, PiNbrChs or
' PkItemChoose.
Imports ADODB
Imports System.Runtime.InteropServices
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on form-level state: RECN picks the item, TXT1SHOW picks quantity or text mode, Para
    ''' and Para2 pick add or insert, and PKREC is the line an insert follows. QTYCHK holds the
    ''' quantity to book against the item.
    ''' </summary>
    Sub PkItemAdd()
        ' Offset added to PKREC when a text line is numbered in non-add mode. Starting at 1 places
        ' the new line directly after PKREC.
        Dim w1 As Integer = 1
        ' Requery picks up changes saved since the recordset was opened, so the Seek below reads
        ' current values.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' When CSREC is null, the item's own ITMREC is shown and later stored in its place.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If
        ' The four text boxes skipped between here and MODELA are always cleared and are never
        ' written back to Rs1.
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

        ' These four ten-field description sets have no IsDBNull guard, unlike the fields above,
        ' so the code expects the item record to hold values in them.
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

        ' The unit price bypasses the form and is held in ExpTableStru.MQUP until it is written to
        ' the new line's QUP.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value

        ' Both branches normalise the six numeric boxes in the same way. Blank becomes "0" and
        ' anything else is passed through CDbl, so " 007" shows as "7". Non-numeric text makes
        ' CDbl throw before any record is written.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 is refreshed only when a start carton was typed. A blank box leaves the
                ' previous value in place.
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
        ' TXT1SHOW "1" builds a quantity line for the item. Any other value builds a free-text
        ' line from Text18 to Text117.
        If TXT1SHOW = "1" Then
            ' Insert mode opens a gap in ITMREC numbering just after PKREC.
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


            ' Every field of the new row is preset before specific values go in.
            Rs1.AddNew()
            Dim I As Integer
            For I = 0 To Rs1.Fields.Count - 1
                ' ADO type 202 is adVarWChar, so text fields start as "" and all other fields
                ' start as 0.
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
            Next
            ' The text boxes hold strings, so these comparisons and the arithmetic below rely on
            ' VB's implicit conversion to numbers.
            If Text10.Text <> 0 Then                    'PK1
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."

                ' With only a start carton, that carton is the last one packed. Insert mode keeps
                ' LASTPKG because the new cartons fall inside the existing sequence.
                If Text11.Text = 0 Then
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = CDbl(Text10.Text)
                    End If
                    ' Label1100 shows last carton number and total cartons. The other labels echo
                    ' the item numbers copied from Rs5 onto this row.
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                    Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                    Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                    Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Else
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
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
                ' With no start carton the line has no carton number. PKTYPE then records which of
                ' OptItem7 or OptItem8 was chosen.
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
                If OptItem7.Checked Then
                    Rs1.Fields("PKTYPE").Value = "M"
                ElseIf OptItem8.Checked Then
                    Rs1.Fields("PKTYPE").Value = "P"
                Else
                    Rs1.Fields("PKTYPE").Value = ""
                End If
            End If

            ' A carton range gives a per-carton line. For example, Text10 5, Text11 8 and Text12
            ' 12 give CTN1 = 8 - 5 + 1 = 4 cartons and Q = 4 × 12 = 48.
            If Text11.Text <> 0 Then                    'PK2
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' If only an end carton was entered, it is also used as the start. Text10 is
                ' updated too, so the later counts come to one carton.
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
                ' TTPKG accumulates cartons across all lines added in this session. In the example
                ' above it grows by 4.
                TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value

            Else
                ' Without an end carton, Q equals the per-carton quantity. The line counts as one
                ' carton only when a start carton exists.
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
            ' SQ keeps the per-carton quantity. The later check that decides standard-package
            ' transfer needs it to be nonzero.
            If Not Text12.Text = 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If

            ' TNW is net weight per carton times the carton count. A single carton gives TNW equal
            ' to NW.
            If Not Text13.Text = 0 Then                 'NW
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

            ' TTGW grows only when a gross weight was entered. For the 4-carton example with GW
            ' 10, TGW and TTGW both gain 40.
            If Not Text14.Text = 0 Then                 'GW
                Rs1.Fields("GW").Value = Text14.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    TTGW = TTGW + ((Text11.Text - Text10.Text + 1) * Text14.Text)
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    TTGW = TTGW + Text14.Text
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If

            ' MEA is rounded before it is multiplied, so TMEA is the carton count times the
            ' rounded figure.
            If Not Text15.Text = 0 Then                 'MEA
                ' FRTCAC "2" keeps four decimals and any other value keeps two. For a measure of
                ' 0.12346 over 4 cartons, that gives 0.1235 and TMEA 0.494, or 0.12 and TMEA 0.48.
                If ExpTableStru.FRTCAC = "2" Then

                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)

                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4))
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If


                Else

                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)

                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2))
                        TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2))
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                    End If


                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            If Trim(Text16.Text) <> "" Then             'PKTL
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            ' PkTailChr keeps the tail text even when it is blank, for use after this method
            ' returns.
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT" and only when the box is not blank.
            ' Otherwise it keeps its preset "".
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' These fields come from the boxes filled from Rs5 at the top of the method, so any
            ' edit made on screen in between is what gets saved.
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
            ' PIODNB must not be blank for the standard-package transfer further down to run.
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text

            Rs1.Fields("OTR5").Value = DEPTCODE
            ' SHMK is "D" when OptFcty is checked and "A" otherwise. The same option decides which
            ' item quantities are raised below.
            If OptFcty.Checked = True Then
                Rs1.Fields("SHMK").Value = "D"
            Else
                Rs1.Fields("SHMK").Value = "A"
            End If
            ' Add mode numbers the line from the recordset's record count and appends it at the
            ' end. Any other mode fills the gap that the shift loop opened at PKREC + 1.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea
            Rs1.Update()
            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
            ' After an insert under PKAM, PKREC moves onto the new line, so the next insert lands
            ' after it.
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If


            ' Re-finds the item record, since Rs5 may have been requeried or moved since the top
            ' of the method.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
            ' OptFcty adds QTYCHK to PSHQTY only. Otherwise PARQTY and TARQTY rise by the same
            ' amount as well.
            If OptFcty.Checked = True Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
            Else
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
                Rs5.Fields("PARQTY").Value = Rs5.Fields("PARQTY").Value + QTYCHK
                Rs5.Fields("TARQTY").Value = Rs5.Fields("TARQTY").Value + QTYCHK
            End If
            ' For CaseType STA, STB or STM the transfer is checked every time. For other cases it
            ' is checked only when OptStdPk is checked.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then

                ' The values read here are those just saved on the new Rs1 line. Every one of
                ' carton number, weights, measure and per-carton quantity must be nonzero, and the
                ' PI number must not be blank.
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Not Trim(Rs1.Fields("PIODNB").Value) = "" Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If OptStdPk.Checked = True Then
                    If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Not Trim(Rs1.Fields("PIODNB").Value) = "" Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If

            ' PK01 to PK10 name packages and BQ01 to BQ10 hold the quantity booked to each one.
            ' VOTP1 records whether an existing slot matched.
            VOTP1 = "N"
            Dim fd As Integer
            For fd = 1 To 10
                OTEXPN = "PK" & Format(fd, "00")
                BB = "BQ" & Format(fd, "00")
                ' Slots are scanned in order, and the first slot that either matches PKNO or is
                ' blank ends the scan. With PK01 "A" and PK02 equal to PKNO, BQ02 gains QTYCHK. If
                ' all ten slots are filled and none matches, nothing is booked.
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        ' Setting fd to 11 makes Next step past 10, which ends the loop.
                        fd = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        fd = 11
                    End If
                End If

            Next fd

            ' The slot changes are saved first. TSHQTY is then recomputed from the stored BQ
            ' values and saved in a second Update.
            Rs5.Update()
            ' TSHQTY is always the sum of the ten package quantities, whichever slot changed.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Update()
            ' Clearing QTYCHK stops the same quantity from being booked again on a later call.
            QTYCHK = 0

            TEMPI = "N"
            ' PkItemTrn counts lines added while ExpBrarorexA is in tutor state.
            If NETORSIN = "BIG" Then
                If ExpBrarorexA.TutorStatus = "Y" Then
                    PkItemTrn = PkItemTrn + 1
                End If
            End If

            ' The next screen depends on the item option and the Opt7True, Opt8True and MORE
            ' flags. Text1ReShow stays on the entry screen, PiNbrChs picks the next PI item, and
            ' insert mode returns to PkItemChoose.
            If OptItem7.Checked Or OptItem8.Checked Then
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
            ' A text line with all ten description boxes blank writes no new row. It only marks
            ' the line's end and moves on.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then

                ' In add mode with OptItem8 checked, the last line by ITMREC is flagged NMK "L".
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If

                    PiNbrChs()

                End If


                ' In insert mode the flag goes on the line at PKREC, and only if Seek finds it.
                If Para2 = "IN" Then

                    If OptItem8.Checked Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Not Rs1.EOF Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If

                    PkItemChoose()
                End If
            Else


                ' Same renumbering as the quantity branch, except that CTNIDX is kept equal to the
                ' new ITMREC here.
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    Do While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If


                ' Text lines are preset the same way as quantity lines, so every field not set
                ' below is "" or 0.
                Rs1.AddNew()
                Dim I As Integer
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next I
                If Text10.Text <> 0 Then    'PK1
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."

                    If Text11.Text = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = CDbl(Text10.Text)
                        End If
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""

                End If

                If Text11.Text <> 0 Then    'PK2
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' Only PK1 is filled from the end carton here. Text10 stays 0 and feeds the
                    ' carton count that follows.
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    ' CTN1 and TTPKG use the same end minus start plus one count as quantity
                    ' lines.
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)

                    TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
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

                ' A text line never carries quantity, so Q and SQ are zero. The weight and measure
                ' handling below matches the quantity branch.
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0

                If Not Text13.Text = 0 Then                 'NW
                    Rs1.Fields("NW").Value = Text13.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If

                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If

                If Not Text14.Text = 0 Then                 'GW
                    Rs1.Fields("GW").Value = Text14.Text
                    If Not Text11.Text = 0 Then

                        TTGW = TTGW + ((Text11.Text - Text10.Text + 1) * Text14.Text)
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    Else
                        TTGW = TTGW + Text14.Text

                        Rs1.Fields("TGW").Value = Text14.Text
                    End If

                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0

                End If

                If Not Text15.Text = 0 Then                 'MEA
                    If ExpTableStru.FRTCAC = "2" Then

                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)

                        If Not Text11.Text = 0 Then
                            Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4))
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If

                    Else

                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)

                        If Not Text11.Text = 0 Then
                            Rs1.Fields("TMEA").Value = ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2))
                            TTMEA = TTMEA + ((Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2))
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If

                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then     'PKTL
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If

                PkTailChr = Text16.Text
                ' For CaseType "RT" the HS code is always written here, even when blank.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
                ' The same ten boxes fill all four description sets, so every set holds identical
                ' text for this line.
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
                ' NMK is "Y" when OptItem8 is checked and "L" otherwise. The blank-text path above
                ' also sets "L".
                If OptItem8.Checked Then
                    Rs1.Fields("NMK").Value = "Y"
                Else
                    Rs1.Fields("NMK").Value = "L"

                End If
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    ' Outside add mode the line takes PKREC + w1. Since w1 starts at 1, that is
                    ' the slot the shift loop freed.
                    Rs1.Fields("ITMREC").Value = PKREC + w1
                    Rs1.Fields("CTNIDX").Value = PKREC + w1
                    w1 = w1 + 1
                End If
                Rs1.Update()
                ' Advancing PKREC after every insert keeps several inserted text lines in the
                ' order they were entered.
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If

                ' PkItemTrn is counted before Text1ReShow, or before PiNbrChs outside insert mode.
                ' A return to PkItemChoose in insert mode is not counted.
                If OptItem8.Checked Then
                    If MORE = "N" Then
                        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        Text1ReShow()
                    Else
                        If Para2 = "IN" Then
                            PkItemChoose()
                        Else
                            If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                                PkItemTrn = PkItemTrn + 1
                            End If
                            PiNbrChs()
                        End If
                    End If
                Else
                    ' Without OptItem8, insert mode goes back to PkItemChoose, and other modes
                    ' count the tutor step and move on to the next PI item.
                    If Para2 = "IN" Then
                        PkItemChoose()
                    Else
                        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                            PkItemTrn = PkItemTrn + 1
                        End If
                        PiNbrChs()
                    End If
                End If
            End If
        End If
    End Sub
End Class
