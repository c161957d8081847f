' Adds one packing-list row for an item by reading the item master record, copying its fields into
' the form, and writing a new Rs1 row with carton range, quantity, weights and measurement worked
' out from six carton inputs. The same item record in Rs5 is then updated so one of its ten
' per-packing-number quantity slots, and its total shipped quantity, include the new row. Shared
' fields link the steps: QTYCHK carries the quantity from the input stage to the slot update, and
' TTPKG, TTGW and TTMEA build carton, gross-weight and measurement totals across calls. Rs5 must
' be seeked before its fields are read, and Rs1 takes its values between AddNew and Update.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub Pk2orMoreTo1pkg()


        '     "當為一般貨品且料號存在＝貨品資料檔無該料號資料 > 新增一筆"
        Para = "PKAD" : Para2 = "AD"
        TXT1SHOW = "1"

        ' Cleans the six carton inputs Text10 to Text15 held in PanelRs1Pk: a blank or non-numeric
        ' entry becomes 0, and a number is rewritten in plain form, so " 12.50" becomes "12.5".
        ' The CDbl calls on these boxes further down depend on this.
        For OTEXP As Integer = 0 To 5
            '判斷 自 NETPK " 無會當後 設定為 0
            If Not Trim(PanelRs1Pk.Controls("Text1" & OTEXP).Text) = "" Then
                If Not IsNumeric(PanelRs1Pk.Controls("Text1" & OTEXP).Text) Then
                    PanelRs1Pk.Controls("Text1" & OTEXP).Text = 0
                Else
                    PanelRs1Pk.Controls("Text1" & OTEXP).Text = CDbl(PanelRs1Pk.Controls("Text1" & OTEXP).Text)
                End If
            Else
                PanelRs1Pk.Controls("Text1" & OTEXP).Text = 0
            End If
        Next
        If Para2 = "AD" Then
            ' The range formula needs both a start (Text10) and an end (Text11) carton that are
            ' non-zero. QTYCHK holds this quantity until the item slot update near the end of the
            ' method.
            If Not CDbl(Text11.Text) = 0 AndAlso Not CDbl(Text10.Text) = 0 Then
                ' Quantity is cartons in the range times quantity per carton. For cartons 11 to 20
                ' at 12 each, that is (20 - 11 + 1) * 12 = 120. Without both a start and an end
                ' carton, it is the per-carton quantity alone.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
            End If
        End If
        '先讀取貨品檔
        '先搜尋相對應資料,再累加


        If NowIndexRs5 = "ITMREC" Then
            ' Requery before the seek so Rs5 is read fresh. Under the ITMREC index the seek key is
            ' RECN alone, converted to a number.
            Rs5.Requery()
            Rs5.Index = "ITMREC"

            Rs5.Seek(CDbl(RECN))
        Else
            Rs5.Requery()
            ' Under the FCTY index the key is the pair ExpTableStru.MFA and RECN, in that order.
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})

        End If

        ' The item record is copied into text boxes, which later supply the new row. Nullable
        ' columns fall back to "", and CSREC falls back to the item's ITMREC.
        Text1147.Text = Rs5.Fields("ITMREC").Value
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
        ' Text123, Text124, Text128 and Text171 are cleared instead of filled, and none of them is
        ' written to Rs1 below.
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
        ' The quantity unit is kept in ExpTableStru.MQUP instead of a text box and is written to
        ' the row's QUP field later.
        ExpTableStru.MQUP = Rs5.Fields("QUP").Value '數量單位

        If MORE = "N" And TXT1SHOW = "2" Then
            '項次
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            '項次
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            '項次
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
            '項次
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                ' IPK1 takes the start carton only when Text10 was non-blank; a blank leaves IPK1
                ' at its earlier value.
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            '項次
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            '項次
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

        If TXT1SHOW = "1" Then
            'ADDNEW

            If Para2 = "IN" Then
                ' In insert mode, row numbers above PKREC move up by one. The walk goes from the
                ' last ITMREC downward, so each record moves before the one below it takes its old
                ' number. This frees PKREC + 1 for the new row.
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

            '先給0
            For RP2 As Integer = 0 To Rs1.Fields.Count - 1
                ' Every column of the new row is preset. ADO type 202 (variable-length Unicode
                ' string) gets "" and every other type gets 0, so fields the code below does not
                ' set are not left null.
                If Rs1.Fields(RP2).Type = 202 Then
                    Rs1.Fields(RP2).Value = ""
                Else
                    Rs1.Fields(RP2).Value = 0
                End If
            Next
            ' A non-zero start carton sets PK1 and the "NO." prefix. LASTPKG becomes the end
            ' carton if one is given, otherwise the start carton; in insert mode it keeps its
            ' value.
            If Not CDbl(Text10.Text) = 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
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
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' With an end carton the row covers a range. For cartons 11 to 20 at 12 per carton,
            ' CTN1 is 10, Q and PKITMQTY are 120, and TTPKG grows by 10.
            If Not CDbl(Text11.Text) = 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If CDbl(Text10.Text) = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                    ' An end carton with no start counts as a single carton. PK1 and Text10 take
                    ' the end value, so 5 to 5 gives a count of 1 in every formula below.
                    Text10.Text = Text11.Text
                End If
                Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                PKITMQTY = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                If Para2 = "IN" Then
                    LASTPKG = LASTPKG
                Else
                    LASTPKG = CDbl(Text11.Text)
                End If

                TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
            Else
                ' Without an end carton the row is one carton holding Text12. CTN1 and TTPKG
                ' change only if a start carton was given, so a row with neither number keeps CTN1
                ' at its preset 0.
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Not CDbl(Text10.Text) = 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Text12.Text
            End If
            ' The checked packing option sets the CTN code and, for most options, PKTYPE. Options
            ' 5 and 6 leave PKTYPE as it was, and with no option checked CTN keeps its preset
            ' value.
            If OptItem7.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "M"
                Rs1.Fields("CTN").Value = "4M7"
            ElseIf OptItem5.Checked = True Then
                Rs1.Fields("CTN").Value = "4M5"
            ElseIf OptItem6.Checked = True Then
                Rs1.Fields("CTN").Value = "4M6"
            ElseIf OptItem8.Checked = True Then
                Rs1.Fields("PKTYPE").Value = "P"
                ' MORE set to "Y" picks the 5PM code instead of 5P.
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
            If Not CDbl(Text12.Text) = 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' Net weight per carton goes to NW and the total to TNW, which is cartons times NW;
            ' for example 10 cartons at 2.5 give 25. Net weight adds to no running total here.
            If Not CDbl(Text13.Text) = 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Not CDbl(Text11.Text) = 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            ' Gross weight follows the same pattern, and its total is also added to TTGW.
            If Not CDbl(Text14.Text) = 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Not CDbl(Text11.Text) = 0 Then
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
            ' Measurement per carton is rounded to 4 decimals when ExpTableStru.FRTCAC is "2",
            ' otherwise to 2, and then multiplied. For example 0.123456 over 10 cartons gives MEA
            ' 0.1235 and TMEA 1.235 under "2", or 0.12 and 1.2 otherwise. TTMEA gets the same
            ' total added.
            If Not CDbl(Text15.Text) = 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)

                    If Not CDbl(Text11.Text) = 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)

                    If Not CDbl(Text11.Text) = 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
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
            ' PkTailChr is set from Text16 even when that box is blank.
            PkTailChr = Text16.Text

            ' HSCODE is written only for case type RT with a non-blank entry; otherwise it keeps
            ' its preset value.
            If CaseType = "RT" Then
                If Not Trim(Text17.Text) = "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' The item fields loaded from Rs5 are copied onto the row, and RCN takes the item's
            ' record number.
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
            Rs1.Fields("FCTY").Value = Text172.Text
            ' Every row added here gets DEPTCODE in OTR5 and "D" in SHMK.
            Rs1.Fields("OTR5").Value = DEPTCODE
            Rs1.Fields("SHMK").Value = "D"

            ' In add mode, ITMREC and CTNIDX are one past Rs1.RecordCount. Otherwise they take
            ' PKREC + 1, the number freed by the renumbering pass.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If

            Rs1.Fields("CFTCBM").Value = MainItemMea

            Rs1.Update()
            ' PKREC moves forward only when Para is PKAM and Para2 is IN, so a later insert goes
            ' after this row.
            If Para = "PKAM" Then
                If Para2 = "IN" Then PKREC = PKREC + 1
            End If

            '現在改為只存在一筆 欲加入原有的量
            '先找出資料
            If NowIndexRs5 = "ITMREC" Then
                ' Rs5 is requeried and seeked again by the same rule as at the top, so the slot
                ' update below works on a freshly read copy of the item record.
                Rs5.Requery()
                Rs5.Index = "ITMREC"

                Rs5.Seek(CDbl(RECN))
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})

            End If

            ' VOTP1 turns "Y" once the packing number is found in a slot.
            VOTP1 = "N"

            '搜尋10個預算單號
            For OTEXP1 As Integer = 1 To 10
                ' Slots PK01 to PK10 hold packing numbers, and BQ01 to BQ10 hold their quantities.
                ' The scan stops at the first slot that either holds ExpTableStru.PKNO, adding
                ' QTYCHK to its quantity, or is empty, claiming it with QTYCHK. A slot holding
                ' PKNO after an empty one is not reached. When all ten hold other numbers, nothing
                ' is recorded.
                OTEXPN = "PK" & Format(OTEXP1, "00")

                BB = "BQ" & Format(OTEXP1, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) AndAlso Not Trim(Rs5.Fields(OTEXPN).Value) = "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        ' Setting the loop variable past the upper bound ends the For loop at the
                        ' following Next.
                        OTEXP1 = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO

                        Rs5.Fields(BB).Value = QTYCHK
                        ' Same early exit as above, once the empty slot has been claimed.
                        OTEXP1 = 11

                    End If
                End If

            Next
            '搜尋10個預算單號

            Rs5.Update()
            '累加數量
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' TSHQTY, recomputed just above, totals the ten slot quantities; for example 120 and
            ' 60 give 180. MEMK and BQ18 to BQ20 are then reset, and a second Update saves all of
            ' this.
            Rs5.Fields("MEMK").Value = ""
            Rs5.Fields("BQ20").Value = 0
            Rs5.Fields("BQ19").Value = 0
            Rs5.Fields("BQ18").Value = 0
            Rs5.Update()
            '累加數量
            QTYCHK = 0
            ' With QTYCHK at 0 and TEMPI at "N", the shared state is cleared once the item record
            ' holds the quantity.
            TEMPI = "N"
        End If

    End Sub

End Class
