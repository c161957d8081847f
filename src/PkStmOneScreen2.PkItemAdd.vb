' Adds one packing line built from the selected item record and the carton entry boxes, then
' updates that item's shipped-quantity counters. It seeks the item in Rs5 by RECN, shows its
' fields in Text118–Text172, turns the entry boxes Text10–Text15 into numbers, and appends a row
' to Rs1. That row's carton range, quantities, weights and measurement are computed from the
' boxes, and the running totals TTPKG, TTGW and TTMEA grow to match. With Para2 "IN", later ITMREC
' numbers are first shifted up so the new row lands right after PKREC; "AD" appends at the end.
' Afterwards the item's quantity slots absorb QTYCHK, QTYCHK is cleared, the display start row is
' moved and control passes to PkItemChoose, so RECN, PKREC, Para2 and QTYCHK must be set before
' the call.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Sub PkItemAdd()
        Dim n As Integer
        n = 1

        ' Requery refreshes Rs5, and the index is set before Seek because Seek matches against the
        ' current index. If no ITMREC equals RECN, the recordset is left at EOF and the field
        ' reads below cannot succeed.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))

        ' Text1147 keeps the source item's ITMREC, which is later stored in the new row's RCN
        ' column.
        Text1147.Text = Rs5.Fields("ITMREC").Value

        ' A null CSREC falls back to the item's own ITMREC, so Text118 is not blank when CSREC is
        ' null.
        If IsDBNull(Rs5.Fields("CSREC").Value) Then
            Text118.Text = Rs5.Fields("ITMREC").Value
        Else
            Text118.Text = Rs5.Fields("CSREC").Value
        End If

        Text119.Text = Rs5.Fields("NBR").Value
        Text120.Text = Rs5.Fields("OURNBR").Value

        ' Nullable columns are shown as empty strings. NBR, OURNBR, UNIT and the forty description
        ' columns are assigned without a null check.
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

        ' Text123, Text124, Text128 and Text171 are cleared here and are not copied into the new
        ' row later.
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

        ' Four groups of ten description columns (DES, DESP, DESC, DESE) map in order onto
        ' Text130–Text169. The same mapping is reversed when the new row is filled, so both blocks
        ' must change together.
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

        ' MQUP carries QUP over to the new row unchanged.
        MQUP = Rs5.Fields("QUP").Value

        ' Each of Text10–Text15 is rewritten as a number: blank becomes 0, anything else goes
        ' through CDbl, e.g. " 007" becomes "7", and non-numeric text makes CDbl raise an error.
        ' Later tests such as Text10.Text <> 0 compare these strings as numbers, so they depend on
        ' this step. Only Text10 also sets IPK1.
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

        ' In insert mode the loop walks back from the highest ITMREC and adds 1 to every value
        ' above PKREC, freeing PKREC+1 for the new row. Example: PKREC 5 with rows 1..8 gives 8→9,
        ' 7→8, 6→7, then stops at 5. Working from the top means no row is raised onto a number
        ' still held by an unmoved row. If PKREC is the last ITMREC, nothing moves.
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
        ' AddNew opens an uncommitted row that is saved by the Update further down.
        Rs1.AddNew()
        '清空欄位
        For m As Integer = 0 To Rs1.Fields.Count - 1
            If Rs1.Fields(m).Type = ADODB.DataTypeEnum.adVarWChar Then
                Rs1.Fields(m).Value = ""
            Else
                Rs1.Fields(m).Value = 0
            End If
        Next

        ' Text10 is the first carton number and Text11 the last of the range. Outside insert mode,
        ' LASTPKG becomes the last carton number, or the first when no last is given.
        If Text10.Text <> 0 Then
            Rs1.Fields("PK1").Value = Text10.Text
            Rs1.Fields("S1").Value = "NO."
            If Text11.Text = 0 Then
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

        ' With a range, the carton count is Text11 − Text10 + 1 and the line quantity is count ×
        ' Text12. Example: cartons 3 to 7 with 12 per carton give CTN1 5, Q 60, and add 5 to
        ' TTPKG.
        If Text11.Text <> 0 Then
            Rs1.Fields("PK2").Value = Text11.Text
            Rs1.Fields("S2").Value = "-"
            Rs1.Fields("A1").Value = "@"
            ' With no first carton entered, both PK1 and the Text10 box take the last carton
            ' number, so the count below comes out as 1.
            If Text10.Text = 0 Then Rs1.Fields("PK1").Value = Text11.Text : Text10.Text = Text11.Text
            Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
            PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            If Para2 = "IN" Then
                LASTPKG = LASTPKG
            Else
                LASTPKG = CDbl(Text11.Text)
            End If
            TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
        Else
            ' With a single carton, Q and PKITMQTY equal the per-carton quantity, and TTPKG grows
            ' by 1 only if a carton number was entered.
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
        ' The option buttons are checked in the fixed order 7, 5, 6, 8, 0, 1, 2, 3, 4, and the
        ' first checked one sets PKTYPE and the CTN code. OptItem8 picks "5PM" or "5P" from MORE.
        ' With none checked, PKTYPE is "" and CTN keeps the default from the clearing loop.
        If OptItem7.Checked = True Then
            Rs1.Fields("PKTYPE").Value = "M"
            Rs1.Fields("CTN").Value = "4M7"
        Else
            If OptItem5.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M5"
            Else
                If OptItem6.Checked = True Then
                    Rs1.Fields("PKTYPE").Value = "M"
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
        ' SQ keeps the per-carton quantity and stays 0 when none was entered.
        If Text12.Text <> 0 Then
            Rs1.Fields("SQ").Value = Text12.Text
        Else
            Rs1.Fields("SQ").Value = 0
        End If

        ' NW is the per-carton net weight, and TNW is NW × carton count when a range exists, e.g.
        ' 5 cartons at 2.5 give 12.5. No running total is kept for net weight.
        If Text13.Text <> 0 Then
            Rs1.Fields("NW").Value = Text13.Text
            If Text11.Text = 0 Then
                Rs1.Fields("TNW").Value = Text13.Text
            Else
                Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
            End If
        Else
            Rs1.Fields("NW").Value = 0
            Rs1.Fields("TNW").Value = 0
        End If
        ' Gross weight follows the same rule as net weight, and the line total is also added to
        ' TTGW.
        If Text14.Text <> 0 Then
            Rs1.Fields("GW").Value = Text14.Text
            If Text11.Text = 0 Then
                Rs1.Fields("TGW").Value = Text14.Text
                TTGW = TTGW + Text14.Text
            Else
                Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text))
            End If
        Else
            Rs1.Fields("GW").Value = 0
            Rs1.Fields("TGW").Value = 0
        End If
        If Text15.Text <> 0 Then

            ' When ExpTableStru.FRTCAC is "2", the measurement is rounded to 4 decimals, otherwise
            ' to 2. Rounding happens before multiplying by the carton count. Example: 0.05678 over
            ' 3 cartons gives 0.0568 × 3 = 0.1704 under "2", and 0.06 × 3 = 0.18 otherwise. That
            ' line total is also added to TTMEA.
            If ExpTableStru.FRTCAC = "2" Then

                Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)

                If Text11.Text = 0 Then
                    Rs1.Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 4))
                    TTMEA = TTMEA + (Math.Round(CDbl(Text15.Text), 4))
                Else
                    Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4))
                    TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4)))
                End If

            Else

                Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)

                If Text11.Text = 0 Then
                    Rs1.Fields("TMEA").Value = (Math.Round(CDbl(Text15.Text), 2))
                    TTMEA = TTMEA + (Math.Round(CDbl(Text15.Text), 2))
                Else
                    Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2))
                    TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2)))
                End If

            End If

        Else
            Rs1.Fields("MEA").Value = 0
            Rs1.Fields("TMEA").Value = 0
        End If
        ' PKTL gets the tail text, and PkTailChr keeps the raw Text16 even when it is blank.
        If Trim(Text16.Text) <> "" Then
            Rs1.Fields("PKTL").Value = Text16.Text
        Else
            Rs1.Fields("PKTL").Value = ""
        End If
        PkTailChr = Text16.Text
        ' HSCODE is written only for CaseType "RT" with non-blank text, and otherwise keeps its
        ' default from the clearing loop.
        If CaseType = "RT" Then
            If Trim(Text17.Text) <> "" Then
                Rs1.Fields("HSCODE").Value = Text17.Text
            End If
        End If
        ' The shown item values go back into the new row, and the source ITMREC goes into RCN,
        ' which ties the packing line to its item.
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
        ' PIODNB, OTR5 and SHMK come from shared state or constants, not from the boxes. An empty
        ' PIODNB later stops DoStdPkgToPiFcty from running.
        Rs1.Fields("PIODNB").Value = PINO
        Rs1.Fields("FCTY").Value = Text172.Text
        Rs1.Fields("OTR5").Value = DEPTCODE
        Rs1.Fields("SHMK").Value = "D"
        ' Appending numbers the row from RecordCount, which assumes ITMREC runs from 1 upward
        ' without gaps. Inserting uses PKREC+1, the number freed by the shift loop. CTNIDX always
        ' equals ITMREC for a new row.
        If Para2 = "AD" Then
            Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
            Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
        Else
            Rs1.Fields("ITMREC").Value = PKREC + 1
            Rs1.Fields("CTNIDX").Value = PKREC + 1
        End If

        Rs1.Fields("CFTCBM").Value = MainItemMea

        ' Update saves the row. In insert mode PKREC then moves onto it, so a following insert
        ' goes after this one and the message reports this row's number.
        Rs1.Update()
        If Para2 = "IN" Then
            PKREC = PKREC + 1
        End If


        ' 寫入 
        Rs5.Requery()
        ' Requery leaves Rs5 off the item, so it is sought again by RECN before its counters
        ' change.
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' PSHQTY and TSHQTY both grow by QTYCHK, but TSHQTY is recomputed from the BQ slots after
        ' the slot loop.
        Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + QTYCHK
        Rs5.Fields("TSHQTY").Value = Rs5.Fields("TSHQTY").Value + QTYCHK


        '將 # 部分數量寫入 Rs5! 備份庫
        If CaseType <> "ELLEVAN" Then
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                ' DoStdPkgToPiFcty runs only when carton number, net and gross weight, measurement
                ' and per-carton quantity are all non-zero and PIODNB is not blank. Both CaseType
                ' branches use the same test, and "ELLEVAN" never runs it.
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            End If
        End If
        ' VOTP1 is reset on every call, so the slot search below starts fresh.
        VOTP1 = "N" '無回圈重新設定
        ' Slots PK01..PK10 pair with quantities BQ01..BQ10. A slot that already holds
        ' ExpTableStru.PKNO gets QTYCHK added to its BQ. An empty slot reached before any match is
        ' claimed for PKNO with BQ set to QTYCHK. Example: PK01 "A", PK02 blank, PKNO "B" gives
        ' PK02 "B" and BQ02 = QTYCHK. If all ten slots hold other numbers, nothing is recorded.
        For n = 1 To 10
            OTEXPN = "PK" & Format(n, "00") '將第n個變數值
            BB = "BQ" & Format(n, "00")
            If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                    VOTP1 = "Y"
                    Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                    ' Setting n to 11 ends the For loop, because Next raises it past 10.
                    n = 11
                End If
            Else
                If VOTP1 = "N" Then ' 第一次產生的 PACKING DATA
                    Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                    Rs5.Fields(BB).Value = QTYCHK
                    n = 11
                End If
            End If
        Next n
        ' The slot changes are saved before TSHQTY is rebuilt as the sum of all ten BQ slots and
        ' saved again.
        Rs5.Update()
        Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
        Rs5.Update()

        ' QTYCHK and QTYCHK2 are cleared so the same quantity is not added twice by a later call.
        QTYCHK = 0
        QTYCHK2 = 0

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

        ' After an append to a list whose last ITMREC is above 20, BgnItemRs1 becomes the ITMREC
        ' 15 below the last, e.g. 15 when the last is 30. BeginShowRs1 is set to "N" and PkBackRec
        ' to 15.
        If Para2 = "AD" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            If Rs1.Fields("ITMREC").Value > 20 Then
                PkBackRec = 15
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                ' MoveLast is needed so the Seek target can be read from the last row's ITMREC.
                Rs1.Seek(Rs1.Fields("ITMREC").Value - 15)
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
            End If
        End If


        ' After an insert, the new row is sought by PKREC. If it is above 20, BgnItemRs1 becomes
        ' PKREC − 2, e.g. 22 for row 24.
        If Para2 = "IN" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            If Not Rs1.EOF Then
                If Rs1.Fields("ITMREC").Value > 20 Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC - 2)
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    BeginShowRs1 = "N"
                End If
                ' When the inserted row is found, the entry boxes are disabled whatever its
                ' number.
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
        ' InputTrn is set to "1" before PkItemChoose runs.
        InputTrn = "1"
        Call PkItemChoose()
        If Para2 = "IN" Then
            ' The message reports PKREC, which is the inserted row's ITMREC after the increment
            ' above.
            MsgBox("資料已經插入到裝箱單的第 " & PKREC & " 筆. 如還要差別項請先點 [序號] !! ")
        End If
    End Sub
End Class
