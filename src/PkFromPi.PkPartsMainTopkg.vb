' Adds one carton line to the Rs1 recordset from the carton boxes on the form, or flags an
' existing line, and for item lines books the packed quantity back onto the source item row in
' Rs5. PkPartsMainTopkg first turns the six carton boxes (start carton, end carton, quantity, net
' weight, gross weight, measurement) into numbers, seeks the source item in Rs5 and copies its
' identity and description columns into display boxes. When TXT1SHOW is "1" it writes an item line
' from those boxes, adds its cartons, gross weight and measurement to the running totals TTPKG,
' TTGW and TTMEA, and adds QTYCHK to the Rs5 slot that holds PKNO. Otherwise it writes a
' description-only line from the ten free-text boxes or, when they are all blank, marks an
' existing line. The method reads RECN, MFA, NowIndexRs5, PKNO and TXT1SHOW as the form left them
' and never checks them.
Imports ADODB
Imports System.Data.OleDb

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para and Para2 are overwritten with "PKAD" and "AD" on entry, so the mode tests below see
    ''' add mode: new rows are numbered from RecordCount, and LASTPKG follows the carton numbers
    ''' typed for this line.
    ''' </summary>
    Sub PkPartsMainTopkg()
        Para = "PKAD" : Para2 = "AD"
        ' XZKJ is the offset added to PKREC when an inserted description line is numbered; it
        ' starts at 1 on every call.
        Dim XZKJ As Integer = 1, xzj As Integer = 0
        ' The boxes Text10 to Text15 are looked up by name in PanelRs1Pk's own Controls
        ' collection, so each must be a direct child of that panel.
        For xzj = 0 To 5
            If Trim(PanelRs1Pk.Controls("Text1" & xzj).Text) <> "" Then
                ' Later tests such as Text11.Text <> 0 convert the box text implicitly, so this
                ' loop is what keeps them from throwing on letters or blanks; a non-numeric or
                ' blank entry becomes "0", and a numeric one is rewritten in its CDbl form, so "
                ' 007 " becomes "7".
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & xzj).Text) Then
                    PanelRs1Pk.Controls("Text1" & xzj).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & xzj).Text = CDbl(PanelRs1Pk.Controls("Text1" & xzj).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & xzj).Text = 0
            End If
        Next xzj
        ' Para2 was set to "AD" on entry, so QTYCHK is worked out on every call, before the start
        ' box can be filled in from the end box further down.
        If Para2 = "AD" Then
            ' QTYCHK is the number of cartons times the quantity per carton. Cartons 5 to 8 at
            ' 12 each give (8 - 5 + 1) × 12 = 48. With no end carton, or with only an end
            ' carton, the line is a single carton, so QTYCHK is just the per-carton quantity.
            ' This runs after the loop above, so all three boxes already hold numbers.
            If Text11.Text <> 0 And Text10.Text <> 0 Then QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text Else QTYCHK = Text12.Text
        End If
        ' Requery reloads Rs5 and leaves the cursor at its first row, so the source item must be
        ' sought again; NowIndexRs5 chooses between the single ITMREC key (RECN as a number) and
        ' the two-part FCTY key (MFA, RECN). If nothing matches, the cursor is at EOF and the
        ' field reads below raise an error.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
        End If
        ' Text1147 keeps the source ITMREC, which is later saved into RCN on the new Rs1 row and
        ' links that line to this Rs5 row.
        Text1147.Text = Rs5.Fields("ITMREC").Value
        ' A source row with no CSREC of its own falls back to its ITMREC, so Text118, and later
        ' CSREC on the new line, is never empty.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If
        Text119.Text = Rs5.Fields("NBR").Value
        Text120.Text = Rs5.Fields("OURNBR").Value
        ' Nullable columns are turned into "" before they reach a box, because a DBNull value
        ' cannot be converted to the box's string text.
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
        ' Text123, Text124 and Text128 are cleared on every call and nothing in this method fills
        ' them.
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
        ' The forty description boxes map in blocks of ten: DES1-10 to Text130-139, DESP1-10 to
        ' Text140-149, DESC1-10 to Text150-159 and DESE1-10 to Text160-169. The item branch writes
        ' them back to Rs1 in the same order.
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
        ' MQUP keeps the source QUP so it can be written to the new Rs1 row after Rs5 has been
        ' requeried and moved.
        MQUP = Rs5.Fields("QUP").Value
        ' Both arms of this test treat the boxes the same way. The loop at the top already put a
        ' number into every box, so none is blank here, and IPK1 always takes the start carton, 0
        ' when none was typed.
        If MORE = "N" And TXT1SHOW = "2" Then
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
        ' TXT1SHOW "1" selects an item line with quantities and the source item's texts. Any other
        ' value selects a description line built from Text18, Text19 and Text110 to Text117.
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                ' In insert mode each row above PKREC has its ITMREC raised by one, starting from
                ' the last row and moving back. Working downward frees each number before the row
                ' below takes it, so no two rows share an ITMREC during the loop. With PKREC 3 and
                ' rows 1 to 5, row 5 becomes 6 and then row 4 becomes 5, which leaves 4 free.
                While Rs1.Fields("ITMREC").Value > PKREC
                    Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                    Rs1.Update()
                    Rs1.MovePrevious()
                End While
            End If
            ' Every field of the new row gets "" when it is adVarWChar and 0 otherwise, so fields
            ' this method never names still hold a value when Update runs.
            Rs1.AddNew()
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(i).Value = ""
                Else
                    Rs1.Fields(i).Value = 0
                End If
            Next
            ' In add mode LASTPKG becomes the last carton number of this line: the end carton when
            ' one is given, otherwise the start. A range of 5 to 8 leaves 8, and a lone 9 leaves
            ' 9.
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
                ' PKTYPE is cleared here, but the option chain below may still set it to "M" or
                ' "P".
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' A carton range gives totals per line. Cartons 10 to 12 at 6 each give Q 18, CTN1 3
            ' and PKITMQTY 18, and add 3 to TTPKG.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' When only an end carton is given, PK1 and the start box repeat it, so the
                ' line counts as one carton.
                If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
                ' Q, CTN1 and PKITMQTY are worked out after the start box has been filled in. A
                ' line with only an end carton therefore counts one carton and gets the same
                ' quantity that QTYCHK received above.
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                PKITMQTY = (Text11.Text - Text10.Text + 1) * Text12.Text
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = Text11.Text
                End If
                TTPKG += Text11.Text - Text10.Text + 1
            Else
                ' Without an end carton, Q is the quantity for one carton. CTN1 and TTPKG count
                ' that carton only when a start carton exists, so a line with neither number still
                ' carries a quantity but adds no carton.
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
            ' The first checked option decides the CTN code: 4M7, 4M5, 4M6, 5P or 5PM, 1O0, 2O1,
            ' 2O2, 2O3 or 3O4. Only OptItem7 and OptItem8 set PKTYPE, to "M" and "P". OptItem5 and
            ' OptItem6 leave PKTYPE as set above, and with nothing checked CTN keeps its default
            ' from the AddNew loop.
            If OptItem7.Checked Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M7"
            Else
                If OptItem5.Checked Then
                    Rs1.Fields("CTN").Value = "4M5"
                Else
                    If OptItem6.Checked Then
                        Rs1.Fields("CTN").Value = "4M6"
                    Else
                        If OptItem8.Checked Then
                            Rs1.Fields("PKTYPE").Value = "P"
                            ' Under OptItem8, MORE "Y" picks "5PM" and any other value picks "5P".
                            If MORE = "Y" Then
                                Rs1.Fields("CTN").Value = "5PM"
                            Else
                                Rs1.Fields("CTN").Value = "5P"
                            End If
                        Else
                            If OptItem0.Checked Then
                                Rs1.Fields("PKTYPE").Value = ""
                                Rs1.Fields("CTN").Value = "1O0"
                            Else
                                If OptItem1.Checked Then
                                    Rs1.Fields("PKTYPE").Value = ""
                                    Rs1.Fields("CTN").Value = "2O1"
                                Else
                                    If OptItem2.Checked Then
                                        Rs1.Fields("PKTYPE").Value = ""
                                        Rs1.Fields("CTN").Value = "2O2"
                                    Else
                                        If OptItem3.Checked Then
                                            Rs1.Fields("PKTYPE").Value = ""
                                            Rs1.Fields("CTN").Value = "2O3"
                                        Else
                                            If OptItem4.Checked Then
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
            ' SQ keeps the quantity per carton, while Q holds the total for the line.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If

            ' The net weight per carton goes to NW and the line total to TNW. Unlike gross weight
            ' and measurement, it is not added to a running total. Three cartons at 2.5 give TNW
            ' 7.5.
            If Text13.Text <> 0 Then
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
            ' The gross weight total goes to TGW and is also added to TTGW, which carries over
            ' from call to call. Three cartons at 4 give TGW 12 and raise TTGW by 12.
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
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            ' FRTCAC "2" keeps four decimals of the measurement per carton, and any other value
            ' keeps two. Rounding comes before the multiply, so 0.12346 over 4 cartons gives
            ' 0.1235 × 4 = 0.494 under "2" and 0.12 × 4 = 0.48 otherwise. TTMEA grows by the same
            ' total.
            If Text15.Text <> 0 Then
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
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            ' A tail made only of spaces is stored in PKTL as "", but PkTailChr keeps Text16
            ' exactly as typed.
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT" and only when Text17 is not blank.
            ' Otherwise it keeps the AddNew default.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then Rs1.Fields("HSCODE").Value = Text17.Text
            End If
            ' The identity and texts of the item are read back from the boxes filled from Rs5 at
            ' the start of this call, not from Rs5 itself, which is requeried again below.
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
            ' PIODNB, OTR5 and CFTCBM come from PINO, DEPTCODE and MainItemMea, which the form
            ' sets elsewhere. SHMK is always "D" on item lines.
            Rs1.Fields("PIODNB").Value = PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"
            ' Para was fixed to "PKAD" on entry, so this test passes and the new row takes
            ' RecordCount + 1 as both ITMREC and CTNIDX.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = MainItemMea ''20151009 PN146647
            ' The Rs1 line is saved before Rs5 is touched, so it exists even if the booking
            ' against the source item below fails.
            Rs1.Update()
            If Para = "PKAM" Then
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
            End If
            ' Rs5 is requeried and sought again so the slot columns read below are current and the
            ' cursor is back on the source item.
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {MFA, RECN}, SeekEnum.adSeekFirstEQ)
            End If
            ' PK01 to PK10 pair with BQ01 to BQ10. The loop scans from 01 up, and the first slot
            ' that is empty or already holds PKNO takes QTYCHK. A match adds to its BQ, and an
            ' empty slot gets PKNO and QTYCHK. Setting i to 11 ends the loop after that slot. If
            ' all ten slots hold other values, nothing is booked. With PK01 "A", PKNO "B" and
            ' QTYCHK 18, PK02 becomes "B" and BQ02 18.
            VOTP1 = "N"
            For i As Integer = 1 To 10
                OTEXPN = "PK" & Format(i, "00")
                BB = "BQ" & Format(i, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        i = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        i = 11
                    End If
                End If
            Next
            ' The first Update saves the slot change. TSHQTY is then summed from BQ01 to BQ10, so
            ' BQ01 10 and BQ02 18 give 28. MEMK is cleared, BQ18 to BQ20 are set to 0, and the
            ' second Update saves these.
            Rs5.Update()
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Fields("MEMK").Value = "" ''20151020
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            ' QTYCHK is reset so a stale amount is not booked again before the next call works it
            ' out afresh.
            QTYCHK = 0
            TEMPI = "N"
            If NETORSIN <> "NET1" And NETORSIN <> "SIN" Then
            Else
            End If
        Else
            ' When all ten description boxes are blank, no row is added. If OptItem8 is checked,
            ' an existing row gets NMK "L" instead: the row with the highest ITMREC in add mode,
            ' or the row at PKREC in insert mode.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem8.Checked Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' With the ITMREC index set, MoveLast lands on the row with the highest
                        ' ITMREC.
                        Rs1.MoveLast()
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                If Para2 = "IN" Then
                    If OptItem8.Checked Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' Seek by PKREC leaves the cursor at EOF when no row has that number, and
                        ' the EOF test then skips the update.
                        Rs1.Seek(PKREC)
                        If Rs1.EOF = False Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                    End If
                End If
            Else
                If Para2 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Insert mode shifts the later rows as in the item branch, and here it also
                    ' rewrites CTNIDX from each row's new ITMREC.
                    While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Update()
                        Rs1.MovePrevious()
                    End While
                End If
                ' Description rows are defaulted field by field in the same way as item rows,
                ' before any value is set.
                Rs1.AddNew()
                For i As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                Next
                ' Carton numbers, CTN1, TTPKG and LASTPKG follow the same rules as on item lines,
                ' and an end carton alone again fills the start box.
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If Text11.Text = 0 Then
                        If Para2 = "IN" Then
                            LASTPKG = LASTPKG
                        Else
                            LASTPKG = Text10.Text
                        End If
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
                    Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                    TTPKG += Text11.Text - Text10.Text + 1
                    If Para2 = "IN" Then
                        LASTPKG = LASTPKG
                    Else
                        LASTPKG = Text11.Text
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If

                ' Description lines carry no quantity: Q and SQ are 0 and no Rs5 slot is booked.
                ' Their cartons, gross weight and measurement still count toward TTPKG, TTGW and
                ' TTMEA.
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0

                If Text13.Text <> 0 Then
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
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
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
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                ' Unlike on item lines, HSCODE is written here even when Text17 is blank.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
                ' The ten typed lines are copied unchanged into all four description sets, so
                ' DESn, DESPn, DESCn and DESEn hold the same text for each n.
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
                ' OptItem8 marks the line NMK "Y" with CTN "5PDES". Any other choice gives NMK "L"
                ' and CTN "4MDES", the same "L" flag that the blank-description path puts on an
                ' existing row.
                If OptItem8.Checked Then
                    Rs1.Fields("NMK").Value = "Y"
                    Rs1.Fields("CTN").Value = "5PDES"
                Else
                    Rs1.Fields("NMK").Value = "L"
                    Rs1.Fields("CTN").Value = "4MDES"
                End If
                ' In add mode the line is numbered RecordCount + 1, as on item lines. In insert
                ' mode it is numbered PKREC + XZKJ, and XZKJ then moves on to the next offset.
                If Para = "PKAD" Or Para2 = "AD" Then
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                Else
                    Rs1.Fields("ITMREC").Value = PKREC + XZKJ
                    Rs1.Fields("CTNIDX").Value = PKREC + XZKJ
                    XZKJ = XZKJ + 1
                End If
                Rs1.Update()
                ' Raising PKREC in insert mode makes a following insert land after this row
                ' instead of before it.
                If Para2 = "IN" Then
                    PKREC = PKREC + 1
                End If
                If OptItem8.Checked Then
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

End Class
