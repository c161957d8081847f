' Loads the item row under the cursor of Rs1 into the form's text boxes and into shared fields
' that later pricing code reads, such as MNBR, PIN, MQUP, MPIC, MMEA and the OLD values. It first
' turns null fields of Rs1 into empty text or zero and saves them. It then picks which columns to
' show by CaseType and Para, takes carton dimensions from the factory table when the item names a
' factory, and resolves the exchange rate and measure rate. From those it computes the profit
' figure OPFT, runs an HKS-only number check, and ends with ChkCstmOdrPrice (unless MAUT is "1")
' and LodQtTextAdd; Rs1 must already sit on the wanted row.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub LodQtItemToText1()

        ControlHide()
        ChkToDes.Checked = False
        ' NowPiRec is read before the null clean-up below, so ITMREC is taken exactly as stored.
        NowPiRec = Rs1.Fields("ITMREC").Value
        Dim I As Double
        ' Replaces every DBNull in the current Rs1 row: fields with type code 202 get an empty
        ' string, all other fields get 0, and Update saves each change back to the row. This lets
        ' the plain assignments and arithmetic further down read Rs1 fields directly.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) = True Then
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' MNBR and MON keep trimmed copies of NBR and OURNBR; MNBR is also the key for the
        ' factory-table seek further down.
        Text10.Text = Rs1.Fields("NBR").Value
        MNBR = Trim(Rs1.Fields("NBR").Value)
        Text11.Text = Rs1.Fields("OURNBR").Value
        MON = Trim(Rs1.Fields("OURNBR").Value)
        If IsDBNull(Rs1.Fields("HPLINKADD").Value) = True Then
            Text1105.Text = ""
        Else
            Text1105.Text = Rs1.Fields("HPLINKADD").Value
        End If
        ' For HKS a blank PINBR falls back to the item's NBR, so Text12 and PIN are filled
        ' whenever NBR is; other case types show PINBR as it is, blank or not.
        If CaseType = "HKS" Then
            If Trim(Rs1.Fields("PINBR").Value) = "" Then
                Text12.Text = Trim(Text10.Text)
                PIN = Trim(Text10.Text)
            Else
                Text12.Text = Trim(Rs1.Fields("PINBR").Value)
                PIN = Rs1.Fields("PINBR").Value
            End If
        Else
            Text12.Text = Trim(Rs1.Fields("PINBR").Value)
            PIN = Trim(Rs1.Fields("PINBR").Value)
        End If
        Text13.Text = Rs1.Fields("FCTYNBR").Value
        Text14.Text = Rs1.Fields("BRAND").Value
        Text15.Text = Rs1.Fields("MODELA").Value
        Text16.Text = Rs1.Fields("MODELB").Value
        Text17.Text = Rs1.Fields("YEA").Value
        Text18.Text = Rs1.Fields("QTY").Value
        ' OLDQTY here and OLDUP, OLDMEA, OLDQNTY and OLDGW below keep the values as loaded, next
        ' to the editable copies placed in the text boxes.
        OLDQTY = Rs1.Fields("QTY").Value
        ' OLDSHPQ is the sum of the ten quantities BQ01 to BQ10; it is computed only when PIQT is
        ' not "QT", and otherwise keeps its earlier value.
        If PIQT <> "QT" Then
            OLDSHPQ = Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value + Rs1.Fields("BQ03").Value + Rs1.Fields("BQ04").Value + Rs1.Fields("BQ05").Value + Rs1.Fields("BQ06").Value + Rs1.Fields("BQ07").Value + Rs1.Fields("BQ08").Value + Rs1.Fields("BQ09").Value + Rs1.Fields("BQ10").Value
        End If
        Text19.Text = Rs1.Fields("UNIT").Value
        ' Outside RT, Text110 starts as 0 when the item already has a unit price (QUP) and as MPFT
        ' when it does not; for RT the profit block further down sets Text110.
        If CaseType = "RT" Then
            If Para = "QTAD" Or Para = "ODAD" Then ''FPFT
                Text110.Text = FPFT
            End If
        Else
            If Rs1.Fields("QUP").Value <> 0 Then
                Text110.Text = 0
            Else
                Text110.Text = MPFT
            End If
        End If
        ' MQUP and MPIC are the price and cost inputs of the OPFT calculation below, and MMEA is
        ' the measure that the freight rate is multiplied by.
        Text111.Text = Rs1.Fields("QUP").Value
        MQUP = Rs1.Fields("QUP").Value
        OLDUP = Rs1.Fields("QUP").Value
        Text112.Text = Rs1.Fields("FCTY").Value
        Text113.Text = Rs1.Fields("PICST").Value
        MPIC = Rs1.Fields("PICST").Value
        Text114.Text = Rs1.Fields("CST").Value
        Text115.Text = Rs1.Fields("MEA").Value
        MMEA = Rs1.Fields("MEA").Value
        OLDMEA = Rs1.Fields("MEA").Value
        Text116.Text = Rs1.Fields("QNTY").Value
        OLDQNTY = Rs1.Fields("QNTY").Value
        Text117.Text = Rs1.Fields("PACK").Value
        Text118.Text = Rs1.Fields("NW").Value
        Text119.Text = Rs1.Fields("GW").Value
        OLDGW = Rs1.Fields("GW").Value
        Text120.Text = Rs1.Fields("DES1").Value
        Text121.Text = Rs1.Fields("DES2").Value
        Text122.Text = Rs1.Fields("DES3").Value
        Text123.Text = Rs1.Fields("DES4").Value
        Text124.Text = Rs1.Fields("DES5").Value
        Text125.Text = Rs1.Fields("DES6").Value
        Text126.Text = Rs1.Fields("DES7").Value
        Text127.Text = Rs1.Fields("DES8").Value
        Text128.Text = Rs1.Fields("DES9").Value
        Text129.Text = Rs1.Fields("DES10").Value
        Text130.Text = Rs1.Fields("DESP1").Value
        Text131.Text = Rs1.Fields("DESP2").Value
        Text132.Text = Rs1.Fields("DESP3").Value
        Text133.Text = Rs1.Fields("DESP4").Value
        Text134.Text = Rs1.Fields("DESP5").Value
        Text135.Text = Rs1.Fields("DESP6").Value
        Text136.Text = Rs1.Fields("DESP7").Value
        Text137.Text = Rs1.Fields("DESP8").Value
        Text138.Text = Rs1.Fields("DESP9").Value
        Text139.Text = Rs1.Fields("DESP10").Value
        ' Only ELLEVAN with customer R001 reads CSREC2. Everyone else reads CSREC.
        If CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
            If IsDBNull(Rs1.Fields("CSREC2").Value) = False Then
                Text140.Text = Rs1.Fields("CSREC2").Value
            Else
                Text140.Text = ""
            End If
        Else
            If IsDBNull(Rs1.Fields("CSREC").Value) = False Then
                Text140.Text = Rs1.Fields("CSREC").Value
            Else
                Text140.Text = ""
            End If
        End If
        ' Text141 shows SASONBR for HKS, NCMNBR (blank when null) for RT and ELLEVAN, and the
        ' trimmed FBND for every other case type.
        If CaseType = "HKS" Then
            Text141.Text = Rs1.Fields("SASONBR").Value
        Else
            If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                If IsDBNull(Rs1.Fields("NCMNBR").Value) = False Then
                    Text141.Text = Rs1.Fields("NCMNBR").Value
                Else
                    Text141.Text = ""
                End If
            Else
                Text141.Text = Trim(Rs1.Fields("FBND").Value)
            End If
        End If
        ' The text "Text1" in BARCODENBR, SPMARK or SPMARKCSTM is handled like no value and shows
        ' as an empty box.
        If CaseType = "RT" Then
            If IsDBNull(Rs1.Fields("BARCODENBR").Value) = False And Trim(Rs1.Fields("BARCODENBR").Value) <> "Text1" Then
                Text142.Text = Trim(Rs1.Fields("BARCODENBR").Value)
            Else
                Text142.Text = ""
            End If
        Else
            If IsDBNull(Rs1.Fields("SPMARK").Value) = False And Trim(Rs1.Fields("SPMARK").Value) <> "Text1" Then
                Text142.Text = Rs1.Fields("SPMARK").Value
            Else
                Text142.Text = ""
            End If
        End If
        If IsDBNull(Rs1.Fields("SPMARKCSTM").Value) = False And Trim(Rs1.Fields("SPMARKCSTM").Value) <> "Text1" Then
            Text143.Text = Rs1.Fields("SPMARKCSTM").Value
        Else
            Text143.Text = ""
        End If
        ' With a factory code, carton data come from that factory's table: MFA selects it for
        ' ConnFctyTbl, the table is requeried and seeked on the item number, and the first
        ' matching row is used. If no row matches, Text70 to Text76 keep whatever they held
        ' before.
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then
            MFA = Trim(Rs1.Fields("FCTY").Value)
            ConnFctyTbl()
            Rs8.Requery()
            Rs8.Index = "NBR"
            Rs8.Seek(Trim(MNBR))  '搜索到的第一行
            If Rs8.EOF = False Then
                ' Same null clean-up as for Rs1, applied to the factory row and likewise saved
                ' back with Update.
                For J As Integer = 0 To Rs8.Fields.Count - 1
                    If IsDBNull(Rs8.Fields(J).Value) = True Then
                        If Rs8.Fields(J).Type = 202 Then
                            Rs8.Fields(J).Value = ""
                        Else
                            Rs8.Fields(J).Value = 0
                        End If
                        Rs8.Update()
                    End If
                Next
                ' Missing dimensions show as empty in this branch, while the branch without a
                ' factory shows "0"; CMINCH defaults to "1" in both.
                If IsDBNull(Rs8.Fields("LENGTH").Value) = False Then
                    Text70.Text = Rs8.Fields("LENGTH").Value
                Else
                    Text70.Text = ""
                End If
                If IsDBNull(Rs8.Fields("WIDTH").Value) = False Then
                    Text71.Text = Rs8.Fields("WIDTH").Value
                Else
                    Text71.Text = ""
                End If
                If IsDBNull(Rs8.Fields("HEIGHT").Value) = False Then
                    Text72.Text = Rs8.Fields("HEIGHT").Value
                Else
                    Text72.Text = ""
                End If
                If IsDBNull(Rs8.Fields("CMINCH").Value) = False Then
                    Text73.Text = Rs8.Fields("CMINCH").Value
                Else
                    Text73.Text = "1"
                End If
                ' A positive QNTY sets Text74 to "1" and copies QNTY into Text75; zero or less
                ' sets Text74 to "2" and Text75 to "1". The branch without a factory applies the
                ' same rule to Rs1.
                If Rs8.Fields("QNTY").Value > 0 Then
                    Text74.Text = "1"
                    Text75.Text = Rs8.Fields("QNTY").Value
                Else
                    Text74.Text = "2"
                    Text75.Text = "1"
                End If
                ' A blank CFTCBM in the factory row falls back to the item's own CFTCBM.
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    Text76.Text = Rs8.Fields("CFTCBM").Value
                Else
                    Text76.Text = Rs1.Fields("CFTCBM").Value
                End If
            End If
            ' The factory recordset is closed and RsOp8 set to "N" in both cases; Conn8 is closed
            ' as well unless GoVer is "LOCAL" or "AZURE".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                Rs8.Close()
                RsOp8 = "N"
            End If
            MFA = ""

        Else
            If IsDBNull(Rs1.Fields("LENGTH").Value) = False Then
                Text70.Text = Rs1.Fields("LENGTH").Value
            Else
                Text70.Text = "0"
            End If
            If IsDBNull(Rs1.Fields("WIDTH").Value) = False Then
                Text71.Text = Rs1.Fields("WIDTH").Value
            Else
                Text71.Text = "0"
            End If
            If IsDBNull(Rs1.Fields("HEIGHT").Value) = False Then
                Text72.Text = Rs1.Fields("HEIGHT").Value
            Else
                Text72.Text = "0"
            End If
            If IsDBNull(Rs1.Fields("CMINCH").Value) = False Then
                Text73.Text = Rs1.Fields("CMINCH").Value
            Else
                Text73.Text = "1"
            End If
            If Rs1.Fields("QNTY").Value > 0 Then
                Text74.Text = "1"
                Text75.Text = Rs1.Fields("QNTY").Value
            Else
                Text74.Text = "2"
                Text75.Text = "1"
            End If
            If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                Text76.Text = Rs1.Fields("CFTCBM").Value
            Else
                Text76.Text = ""
            End If
        End If
        ' An item with a currency code in CSTDLR uses its own CRUSD when nonzero, otherwise the
        ' RATE of the first Rs100 row found under that code, and 1 if the code is not found. An
        ' item with no currency code uses LocUseDolr at rate 1.
        If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
            PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
            If Rs1.Fields("CRUSD").Value <> 0 Then
                PiQtMfaRate = Rs1.Fields("CRUSD").Value
            Else
                Rs100.Requery()
                Rs100.Index = "DLR"
                Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))  '搜索到的第一行
                If Rs100.EOF = False Then
                    PiQtMfaRate = Rs100.Fields("RATE").Value
                Else
                    PiQtMfaRate = 1
                End If
            End If
        Else
            PiQtMfaDlr = LocUseDolr
            PiQtMfaRate = 1
        End If
        ' PiQtMeaRate scales MFRT between the item's measure (CFTCBM "2" or not) and FRTCAC. When
        ' both are "2" or neither is, the rate is 1; CFTCBM "2" with another FRTCAC gives 35.315,
        ' and the reverse gives 0.0283..., which is 1/35.315. Example: MFRT 10, CFTCBM "2", FRTCAC
        ' "1" gives PiQtUseMfrt 353.15. A blank CFTCBM records "1" and uses rate 1 whatever FRTCAC
        ' is.
        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
            PiQtMFaMea = Rs1.Fields("CFTCBM").Value
            If Rs1.Fields("CFTCBM").Value = "2" Then
                If FRTCAC = "2" Then
                    PiQtMeaRate = 1
                Else
                    PiQtMeaRate = 35.315
                End If
            Else
                If FRTCAC = "2" Then
                    PiQtMeaRate = 0.02831657935721365
                Else
                    PiQtMeaRate = 1
                End If
            End If
        Else
            PiQtMFaMea = "1"
            PiQtMeaRate = 1
        End If
        PiQtUseMfrt = MFRT * PiQtMeaRate
        '新寫法
        If CaseType = "RT" Then
            ' A zero MPIC or MQUP skips the formulas, so none of them divides by a zero cost or
            ' price, and the result is 0.
            If MPIC <> 0 And MQUP <> 0 Then
                If MCAC = "1" Then ''優惠
                    OPFT = ((MQUP - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)
                Else
                    If MCAC = "2" Then '' 后利 要變
                        OPFT = ((((((MQUP) / (1 + MINS)) - ((PiQtUseMfrt * MMEA))) - ((MPIC * PiQtMfaRate) / MQRAT))) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)
                    Else
                        If MCAC = "3" Then
                            OPFT = ((((((MQUP) / (1 + MINS)) - ((PiQtUseMfrt * MMEA))) - ((MPIC * PiQtMfaRate) / MQRAT))) * 100) / (((MPIC * PiQtMfaRate) / MQRAT) + ((PiQtUseMfrt * MMEA)))
                        Else
                            OPFT = (((MQUP * (1 - MINS)) - (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100
                        End If
                    End If
                End If
                ' Only the RT branch writes the result to Text110, rounded to two decimals.
                Text110.Text = Math.Round(OPFT, 2)
            Else
                Text110.Text = 0
            End If
        Else
            ' Same four formulas as the RT branch; here the result stays in OPFT and Text110 keeps
            ' the value set near the top.
            If MPIC <> 0 And MQUP <> 0 Then
                If MCAC = "1" Then ''優惠
                    OPFT = ((MQUP - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)
                Else
                    If MCAC = "2" Then '' 后利 要變
                        OPFT = ((((((MQUP) / (1 + MINS)) - ((PiQtUseMfrt * MMEA))) - ((MPIC * PiQtMfaRate) / MQRAT))) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)
                    Else
                        If MCAC = "3" Then
                            OPFT = ((((((MQUP) / (1 + MINS)) - ((PiQtUseMfrt * MMEA))) - ((MPIC * PiQtMfaRate) / MQRAT))) * 100) / (((MPIC * PiQtMfaRate) / MQRAT) + ((PiQtUseMfrt * MMEA)))
                        Else
                            OPFT = (((MQUP * (1 - MINS)) - (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100
                        End If
                    End If
                End If
            Else
                OPFT = 0
            End If
        End If
        ' For Para "ODAM" a second description set is loaded: DESC1 to DESC10 into Text20 to
        ' Text29 and DESE1 to DESE10 into Text210 to Text219, each trimmed and blank when null.
        If Para = "ODAM" Then
            If IsDBNull(Rs1.Fields("DESC1").Value) = False Then
                Text20.Text = Trim(Rs1.Fields("DESC1").Value)
            Else
                Text20.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC2").Value) = False Then
                Text21.Text = Trim(Rs1.Fields("DESC2").Value)
            Else
                Text21.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC3").Value) = False Then
                Text22.Text = Trim(Rs1.Fields("DESC3").Value)
            Else
                Text22.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC4").Value) = False Then
                Text23.Text = Trim(Rs1.Fields("DESC4").Value)
            Else
                Text23.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC5").Value) = False Then
                Text24.Text = Trim(Rs1.Fields("DESC5").Value)
            Else
                Text24.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC6").Value) = False Then
                Text25.Text = Trim(Rs1.Fields("DESC6").Value)
            Else
                Text25.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC7").Value) = False Then
                Text26.Text = Trim(Rs1.Fields("DESC7").Value)
            Else
                Text26.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC8").Value) = False Then
                Text27.Text = Trim(Rs1.Fields("DESC8").Value)
            Else
                Text27.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC9").Value) = False Then
                Text28.Text = Trim(Rs1.Fields("DESC9").Value)
            Else
                Text28.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESC10").Value) = False Then
                Text29.Text = Trim(Rs1.Fields("DESC10").Value)
            Else
                Text29.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE1").Value) = False Then
                Text210.Text = Trim(Rs1.Fields("DESE1").Value)
            Else
                Text210.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE2").Value) = False Then
                Text211.Text = Trim(Rs1.Fields("DESE2").Value)
            Else
                Text211.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE3").Value) = False Then
                Text212.Text = Trim(Rs1.Fields("DESE3").Value)
            Else
                Text212.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE4").Value) = False Then
                Text213.Text = Trim(Rs1.Fields("DESE4").Value)
            Else
                Text213.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE5").Value) = False Then
                Text214.Text = Trim(Rs1.Fields("DESE5").Value)
            Else
                Text214.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE6").Value) = False Then
                Text215.Text = Trim(Rs1.Fields("DESE6").Value)
            Else
                Text215.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE7").Value) = False Then
                Text216.Text = Trim(Rs1.Fields("DESE7").Value)
            Else
                Text216.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE8").Value) = False Then
                Text217.Text = Trim(Rs1.Fields("DESE8").Value)
            Else
                Text217.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE9").Value) = False Then
                Text218.Text = Trim(Rs1.Fields("DESE9").Value)
            Else
                Text218.Text = ""
            End If
            If IsDBNull(Rs1.Fields("DESE10").Value) = False Then
                Text219.Text = Trim(Rs1.Fields("DESE10").Value)
            Else
                Text219.Text = ""
            End If
            If IsDBNull(Rs1.Fields("CBCNBR").Value) = False Then
                Text220.Text = Trim(Rs1.Fields("CBCNBR").Value)
            Else
                Text220.Text = ""
            End If
            If IsDBNull(Rs1.Fields("CODENBR").Value) = False Then
                Text221.Text = Trim(Rs1.Fields("CODENBR").Value)
            Else
                Text221.Text = ""
            End If
            ' A zero in UPCBC, UPINV or UPUDR shows as an empty box instead of 0.
            If Rs1.Fields("UPCBC").Value <> 0 Then
                Text222.Text = Rs1.Fields("UPCBC").Value
            Else
                Text222.Text = ""
            End If
            If Rs1.Fields("UPINV").Value <> 0 Then
                Text223.Text = Rs1.Fields("UPINV").Value
            Else
                Text223.Text = ""
            End If
            If IsDBNull(Rs1.Fields("UPUDR").Value) = False And Rs1.Fields("UPUDR").Value <> 0 Then
                Text224.Text = Rs1.Fields("UPUDR").Value
            Else
                Text224.Text = ""
            End If
            ' Text225 shows a nonzero BRCN for ST, NCMNBR for RT, and nothing for other case
            ' types.
            If CaseType = "ST" Then
                If Rs1.Fields("BRCN").Value <> 0 Then
                    Text225.Text = Rs1.Fields("BRCN").Value
                Else
                    Text225.Text = ""
                End If
            Else
                If CaseType = "RT" Then
                    If IsDBNull(Rs1.Fields("NCMNBR").Value) = False Then
                        Text225.Text = Rs1.Fields("NCMNBR").Value
                    Else
                        Text225.Text = ""
                    End If
                Else
                    Text225.Text = ""
                End If

            End If
            ' For ST, BTL1 and BTL2 are each cut into three 30-character pieces starting at
            ' positions 1, 31 and 61, and text past character 90 is not shown. A 45-character BTL1
            ' puts 30 characters in Text226 and the remaining 15, trimmed, in Text227, and leaves
            ' Text228 empty because Mid past the end returns "".
            If CaseType = "ST" Then
                If IsDBNull(Rs1.Fields("BTL1").Value) = False Then
                    Text226.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 1, 30))
                Else
                    Text226.Text = ""
                End If
                If IsDBNull(Rs1.Fields("BTL1").Value) = False Then
                    Text227.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 31, 30))
                Else
                    Text227.Text = ""
                End If
                If IsDBNull(Rs1.Fields("BTL1").Value) = False Then
                    Text228.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 61, 30))
                Else
                    Text228.Text = ""
                End If
                If IsDBNull(Rs1.Fields("BTL2").Value) = False Then
                    Text229.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 1, 30))
                Else
                    Text229.Text = ""
                End If
                If IsDBNull(Rs1.Fields("BTL2").Value) = False Then
                    Text230.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 31, 30))
                Else
                    Text230.Text = ""
                End If

                If IsDBNull(Rs1.Fields("BTL2").Value) = False Then
                    Text231.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 61, 30))
                Else
                    Text231.Text = ""
                End If
            Else
                Text226.Text = ""
                Text227.Text = ""
                Text228.Text = ""
                Text229.Text = ""
                Text230.Text = ""
                Text231.Text = ""
            End If
        End If

        ' This check runs only for HKS and only for an item with a factory. The message
        ' only warns, and loading continues.
        If CaseType = "HKS" Then
            If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                ' RsAuto is seeked on ONBR and its OURNBR is compared, trimmed, with OON; this
                ' method assigns neither ONBR nor OON, so it works with whatever values they
                ' already hold.
                RsAuto.Seek(ONBR) '---原廠編號 搜尋
                If RsAuto.EOF = False Then
                    If Trim(RsAuto.Fields("OURNBR").Value) <> Trim(OON) Then
                        MsgBox("工廠 " & Trim(Rs1.Fields("FCTY").Value) & " 的 [原廠編號] " & ONBR & " 所對應的 [ 公司編號} " & OON & " 與總資料庫不同 !! 總資料庫所對應的是 " & RsAuto.Fields("OURNBR").Value)
                    End If
                End If
            End If
        End If
        ' ChkCstmOdrPrice is skipped only when MAUT is "1"; LodQtTextAdd runs in every case as the
        ' last step, after all the text boxes above are filled.
        If MAUT <> "1" Then
            ChkCstmOdrPrice()
        End If
        LodQtTextAdd()
    End Sub

End Class
