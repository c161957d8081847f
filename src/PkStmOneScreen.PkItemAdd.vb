' Adds one packing line to the Rs1 recordset for the item record in Rs5, then posts the shipped
' quantity back onto that item. The item row is found by RECN and shown in Text118 to Text172, the
' carton entries Text10 to Text15 are turned into numbers, and a new Rs1 row is built from
' defaults, carton range, weights, measurement, carton type code and item details. Para2 picks the
' mode: "IN" renumbers later rows to open slot PKREC+1, while "AD" numbers from RecordCount.
' Running totals TTPKG, TTGW and TTMEA build up across calls, and QTYCHK is consumed and reset
' before PkItemChoose runs.
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs5 and Rs1 to be open recordsets that support an ITMREC index, with RECN naming the
    ''' item row and PKREC naming the line to insert after in "IN" mode.
    ''' </summary>
    Public Sub PkItemAdd()
        Dim PkBb As Integer
        PkBb = 1

        ' Requery reloads the latest item data, and Seek needs the Index set first; if no row has
        ' ITMREC equal to RECN, the recordset sits at EOF and the field reads below raise an
        ' error.
        Rs5.Requery()
        Rs5.Index = "ITMREC"

        Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)

        Text1147.Text = Rs5("ITMREC").Value
        ' A null customer record falls back to the item's own ITMREC.
        If IsDBNull(Rs5("CSREC").Value) = True Then
            Text118.Text = Rs5("ITMREC").Value
        Else
            Text118.Text = Rs5("CSREC").Value
        End If

        Text119.Text = Rs5("NBR").Value
        Text120.Text = Rs5("OURNBR").Value
        If IsDBNull(Rs5("PINBR").Value) = True Then
            Text121.Text = ""
        Else
            Text121.Text = Rs5("PINBR").Value
        End If
        If IsDBNull(Rs5("FCTYNBR").Value) = True Then
            Text122.Text = ""
        Else
            Text122.Text = Rs5("FCTYNBR").Value
        End If
        ' These boxes are cleared rather than loaded from the item.
        Text123.Text = ""
        Text124.Text = ""
        If IsDBNull(Rs5("BRAND").Value) = True Then
            Text125.Text = ""
        Else
            Text125.Text = Rs5("BRAND").Value
        End If
        If IsDBNull(Rs5("MODELA").Value) = True Then
            Text126.Text = ""
        Else
            Text126.Text = Rs5("MODELA").Value
        End If
        If IsDBNull(Rs5("MODELB").Value) = True Then
            Text127.Text = ""
        Else
            Text127.Text = Rs5("MODELB").Value
        End If
        Text128.Text = ""
        If IsDBNull(Rs5("YEA").Value) = True Then
            Text129.Text = ""
        Else
            Text129.Text = Rs5("YEA").Value
        End If
        ' The description columns are read with no null check, so they must hold non-null values
        ' for these assignments to succeed.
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
        If IsDBNull(Rs5("FCTY").Value) = False Then
            Text172.Text = Rs5("FCTY").Value
        Else
            Text172.Text = ""
        End If
        ' Kept so QUP can be written onto the new packing line.
        MQUP = Rs5("QUP").Value

        ' Blank boxes become 0 so later tests such as Text10.Text <> 0 compare numbers; the
        ' statement after the colon belongs to the Else part, so IPK1 changes only when a start
        ' carton was typed.
        If Trim(Text10.Text) = "" Then Text10.Text = 0 Else Text10.Text = CDbl(Text10.Text) : IPK1 = Text10.Text
        If Trim(Text11.Text) = "" Then Text11.Text = 0 Else Text11.Text = CDbl(Text11.Text)
        If Trim(Text12.Text) = "" Then Text12.Text = 0 Else Text12.Text = CDbl(Text12.Text)
        If Trim(Text13.Text) = "" Then Text13.Text = 0 Else Text13.Text = CDbl(Text13.Text)
        If Trim(Text14.Text) = "" Then Text14.Text = 0 Else Text14.Text = CDbl(Text14.Text)
        If Trim(Text15.Text) = "" Then Text15.Text = 0 Else Text15.Text = CDbl(Text15.Text)
        ''ADD PKG DETA TO RS1

        If Para2 = "IN" Then
            ' Walking back from the last row raises each ITMREC above PKREC by one, highest first,
            ' so no two rows share a number midway; this frees PKREC+1 for the new line.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            While (Not Rs1.BOF) AndAlso (Rs1("ITMREC").Value > PKREC)
                Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                Rs1.Update()
                Rs1.MovePrevious()
            End While
        End If
        ' Every field gets a default so no column of the new row is left null: type 202 (ADO
        ' adVarWChar) gets "" and all other types get 0.
        Rs1.AddNew()
        Dim I, K As Integer
        K = Rs1.Fields.Count - 1
        For I = 0 To K
            If Rs1.Fields(I).Type = 202 Then
                Rs1.Fields(I).Value = ""
            Else
                Rs1.Fields(I).Value = 0
            End If
        Next I

        ' Text10 is the start carton and Text11 the end carton; in "IN" mode LASTPKG is left as it
        ' is, otherwise it records the highest carton number typed.
        If Text10.Text <> 0 Then
            Rs1("PK1").Value = Text10.Text
            Rs1("S1").Value = "NO."
            If Text11.Text = 0 Then
                If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text10.Text)
            Else
                If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
            End If
            Rs1("PKTYPE").Value = "" ' M
        Else
            Rs1("PK1").Value = 0
            Rs1("S1").Value = ""
        End If
        ' For a range, start 5, end 9 and Text12 = 12 give CTN1 = 5, Q = 60 and TTPKG + 5; if the
        ' start is 0 it takes the end value, so the range counts as one carton.
        If Text11.Text <> 0 Then
            Rs1("PK2").Value = Text11.Text
            Rs1("S2").Value = "-"
            Rs1("A1").Value = "@"
            If Text10.Text = 0 Then Rs1("PK1").Value = Text11.Text : Text10.Text = Text11.Text
            Rs1("Q").Value = ((Text11.Text - Text10.Text) + 1) * Text12.Text
            Rs1("CTN1").Value = ((Text11.Text - Text10.Text) + 1)
            PKITMQTY = ((Text11.Text - Text10.Text) + 1) * Text12.Text

            If Para2 = "IN" Then LASTPKG = LASTPKG Else LASTPKG = CDbl(Text11.Text)
            TTPKG = TTPKG + ((Text11.Text - Text10.Text) + 1)

        Else
            ' For a single carton, Q is the per-carton quantity, and CTN1 and TTPKG count it only
            ' when a start carton was given.
            Rs1("PK2").Value = 0
            Rs1("S2").Value = ""
            Rs1("A1").Value = ""
            Rs1("Q").Value = Text12.Text
            If Text10.Text <> 0 Then Rs1("CTN1").Value = 1 : TTPKG = TTPKG + 1
            PKITMQTY = Text12.Text
        End If


        ' The first checked option wins, tested in the order 7, 5, 6, 8, 0, 1, 2, 3, 4; if none is
        ' checked, CTN keeps the default set by the loop above.
        If OptItem7.Checked = True Then
            Rs1("PKTYPE").Value = "M"
            Rs1("CTN").Value = "4M7"
        Else
            If OptItem5.Checked = True Then
                Rs1("PKTYPE").Value = "M"
                Rs1("CTN").Value = "4M5"
            Else
                If OptItem6.Checked = True Then
                    Rs1("PKTYPE").Value = "M"
                    Rs1("CTN").Value = "4M6"
                Else
                    If OptItem8.Checked = True Then
                        Rs1("PKTYPE").Value = "P"
                        If MORE = "Y" Then Rs1("CTN").Value = "5PM" Else Rs1("CTN").Value = "5P"
                    Else
                        If OptItem0.Checked = True Then
                            Rs1("PKTYPE").Value = "" 'O0
                            Rs1("CTN").Value = "1O0"
                        Else
                            If OptItem1.Checked = True Then
                                Rs1("PKTYPE").Value = "" 'O1
                                Rs1("CTN").Value = "2O1"
                            Else
                                If OptItem2.Checked = True Then
                                    Rs1("PKTYPE").Value = "" 'O2
                                    Rs1("CTN").Value = "2O2"
                                Else
                                    If OptItem3.Checked = True Then
                                        Rs1("PKTYPE").Value = "" 'O3
                                        Rs1("CTN").Value = "2O3"
                                    Else
                                        If OptItem4.Checked = True Then
                                            Rs1("PKTYPE").Value = "" 'O4
                                            Rs1("CTN").Value = "3O4"
                                        Else
                                            Rs1("PKTYPE").Value = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If Text12.Text <> 0 Then
            Rs1("SQ").Value = Text12.Text
        Else
            Rs1("SQ").Value = 0
        End If

        ' Each total is the per-carton weight times the carton count; the net weight total is not
        ' added to any running total, while the gross total also goes into TTGW.
        If Text13.Text <> 0 Then
            Rs1("NW").Value = Text13.Text
            If Text11.Text <> 0 Then
                Rs1("TNW").Value = ((Text11.Text - Text10.Text) + 1) * Text13.Text
            Else
                Rs1("TNW").Value = Text13.Text
            End If
        Else
            Rs1("NW").Value = 0 : Rs1("TNW").Value = 0
        End If

        If Text14.Text <> 0 Then
            Rs1("GW").Value = Text14.Text
            If Text11.Text <> 0 Then
                Rs1("TGW").Value = ((Text11.Text - Text10.Text) + 1) * Text14.Text : TTGW = TTGW + (((Text11.Text - Text10.Text) + 1) * Text14.Text)
            Else
                Rs1("TGW").Value = Text14.Text : TTGW = TTGW + Text14.Text
            End If
        Else
            Rs1("GW").Value = 0 : Rs1("TGW").Value = 0
        End If

        ' FRTCAC "2" keeps 4 decimals and any other value keeps 2, with rounding done before
        ' multiplying: 0.123456 over 5 cartons gives MEA 0.1235 and TMEA about 0.6175, or 0.12 and
        ' 0.6.
        If Text15.Text <> 0 Then
            If FRTCAC = "2" Then
                Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                If Text11.Text <> 0 Then
                    Rs1("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                    TTMEA = TTMEA + (((Text11.Text - Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4))
                Else
                    Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                End If
            Else
                Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                If Text11.Text <> 0 Then
                    Rs1("TMEA").Value = ((Text11.Text - Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                    TTMEA = TTMEA + (((Text11.Text - Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2))
                Else
                    Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2) : TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                End If
            End If
        Else
            Rs1("MEA").Value = 0 : Rs1("TMEA").Value = 0
        End If

        If Trim(Text16.Text) <> "" Then
            Rs1("PKTL").Value = Text16.Text
        Else
            Rs1("PKTL").Value = ""
        End If
        ' PkTailChr takes the raw box text even when it is blank.
        PkTailChr = Text16.Text

        ' HSCODE is written only for case type "RT"; otherwise it keeps its "" or 0 default.
        If CaseType = "RT" Then
            If Trim(Text17.Text) <> "" Then
                Rs1("HSCODE").Value = Text17.Text
            End If
        End If

        ' RCN links the packing line back to the Rs5 item through its ITMREC.
        Rs1("RCN").Value = Text1147.Text

        Rs1("CSREC").Value = Text118.Text
        Rs1("NBR").Value = Text119.Text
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

        Rs1("QUP").Value = MQUP
        Rs1("UNIT").Value = Text170.Text
        Rs1("PIODNB").Value = PINO

        Rs1("FCTY").Value = Text172.Text

        Rs1("OTR5").Value = DEPTCODE

        Rs1("SHMK").Value = "D"

        ' ITMREC and CTNIDX get the same number; in "IN" mode this is the slot freed by the
        ' renumbering loop, and PKREC moves forward after Update so a following insert lands after
        ' this line.
        If Para2 = "AD" Then
            Rs1("ITMREC").Value = Rs1.RecordCount + 1
            Rs1("CTNIDX").Value = Rs1.RecordCount + 1
        Else
            Rs1("ITMREC").Value = PKREC + 1
            Rs1("CTNIDX").Value = PKREC + 1

        End If
        Rs1("CFTCBM").Value = MainItemMea
        Rs1.Update()
        If Para2 = "IN" Then
            PKREC = PKREC + 1
        End If

        ' The item is found again because Requery resets the position; the TSHQTY increment here
        ' is later replaced by the sum of the BQ slots.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
        Rs5("PSHQTY").Value = Rs5("PSHQTY").Value + QTYCHK
        Rs5("TSHQTY").Value = Rs5("TSHQTY").Value + QTYCHK
        If CaseType = "ELLEVAN" Then
        ElseIf CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            ' Quantities are pushed to the PI and factory only when the start carton, weights,
            ' measurement and per-carton quantity are all non-zero and a PI number is present.
            ' ELLEVAN never pushes.
            If ((Rs1("PK1").Value <> 0) And (Rs1("NW").Value <> 0) And (Rs1("GW").Value <> 0) And (Rs1("MEA").Value <> 0) And (Rs1("SQ").Value <> 0) And (Trim(Rs1("PIODNB").Value) <> "")) Then
                DoStdPkgToPiFcty()
            End If
        Else
            If ((Rs1("PK1").Value <> 0) And (Rs1("NW").Value <> 0) And (Rs1("GW").Value <> 0) And (Rs1("MEA").Value <> 0) And (Rs1("SQ").Value <> 0) And (Trim(Rs1("PIODNB").Value) <> "")) Then
                DoStdPkgToPiFcty()
            End If
        End If

        '---------------------------
        VOTP1 = "N"
        ' The item holds ten slot pairs, PK01/BQ01 to PK10/BQ10. A slot already holding PKNO gets
        ' QTYCHK added, and an empty or null slot reached before any match gets PKNO and QTYCHK.
        ' Setting KKKB to 11 ends the loop, so a match after an empty slot is never reached, and
        ' if all ten slots hold other numbers QTYCHK lands in no slot.
        For KKKB As Integer = 1 To 10
            OTEXPN = "PK" & Format(KKKB, "00")
            BB = "BQ" & Format(KKKB, "00")

            If IsDBNull(Rs5.Fields(OTEXPN).Value) = False AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                If Rs5.Fields(OTEXPN).Value = PKNO Then
                    VOTP1 = "Y"
                    Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                    KKKB = 11
                End If
            Else
                If VOTP1 = "N" Then
                    Rs5.Fields(OTEXPN).Value = PKNO
                    Rs5.Fields(BB).Value = QTYCHK
                    KKKB = 11
                End If
            End If
        Next
        ' The slot changes are saved first, then TSHQTY is recomputed from all ten BQ values and
        ' saved again.
        Rs5.Update()
        Rs5("TSHQTY").Value = Rs5("BQ01").Value + Rs5("BQ02").Value + Rs5("BQ03").Value + Rs5("BQ04").Value + Rs5("BQ05").Value + Rs5("BQ06").Value + Rs5("BQ07").Value + Rs5("BQ08").Value + Rs5("BQ09").Value + Rs5("BQ10").Value
        Rs5.Update()
        ' Clearing these keeps a later call from posting the same quantity again.
        QTYCHK = 0
        QTYCHK2 = 0
        TEMPI = "N"
        If NETORSIN = "NET1" Or NETORSIN = "SIN" Then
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
        ' With more than 20 lines, the display starts 15 rows before the last one; seeking ITMREC
        ' minus 15 assumes the numbers have no gaps.
        If Para2 = "AD" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            If Rs1("ITMREC").Value > 20 Then
                PkBackRec = 15
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                Rs1.Seek(Rs1("ITMREC").Value - 15, SeekEnum.adSeekFirstEQ)
                BgnItemRs1 = Rs1("ITMREC").Value
                BeginShowRs1 = "N"
            End If
        End If

        ' PKREC now points at the inserted line; past row 20 the display starts two rows before
        ' it.
        If Para2 = "IN" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                If Rs1("ITMREC").Value > 20 Then

                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC - 2, SeekEnum.adSeekFirstEQ)
                    BgnItemRs1 = Rs1("ITMREC").Value
                    BeginShowRs1 = "N"
                End If
            End If
        End If
        ' InputTrn is set before control passes to PkItemChoose.
        InputTrn = "1"
        PkItemChoose()
    End Sub

End Class
