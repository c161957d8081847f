' Loads the current row of the ADO recordset Rs1 into the form's text boxes and copies key values
' into the shared ExpTableStru structure for the rest of the class to use. It first replaces NULL
' fields in the row with blanks or zeros and writes them back, so later direct reads do not fail.
' Box dimensions come from the factory table Rs8 when the item names a factory, and from the item
' row otherwise. It then works out the cost currency rate, the measure rate and a profit
' percentage. Extra description and code fields load only in "ODAM" mode. It ends by running
' ChkCstmOdrPrice (unless MAUT is "1") and LodQtTextAdd, which see the values set here.
Imports Microsoft.Office.Interop
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caller must have Rs1 positioned on the item row to show; the CaseType, Para, MAUT and
    ''' ExpTableStru settings chosen elsewhere decide which branches run below.
    ''' </summary>
    Sub LodQtItemToText1()
        ControlHide()

        ChkToDes.Checked = False

        ' ITMREC is read before the NULL pass, so this one value is taken exactly as stored.
        NowPiRec = Rs1.Fields("ITMREC").Value


        ' Every NULL field is replaced in place and saved with Update. Assigning DBNull to a
        ' String-typed Text property throws in VB, and the many unguarded reads below rely on this
        ' pass having run.
        Dim AA As Double
        For AA = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1(AA).Value) Then
                ' ADO type 202 is adVarWChar, a variable-length Unicode string, so text columns
                ' become "" and every other type becomes 0.
                If Rs1(AA).Type = 202 Then
                    Rs1(AA).Value = ""
                Else
                    Rs1(AA).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' MNBR keeps a trimmed copy of NBR; further down it is also the Seek key into the factory
        ' table Rs8.
        Text10.Text = Rs1.Fields("NBR").Value : ExpTableStru.MNBR = Trim(Rs1.Fields("NBR").Value)
        Text11.Text = Rs1.Fields("OURNBR").Value : ExpTableStru.MON = Trim(Rs1.Fields("OURNBR").Value)

        If IsDBNull(Rs1.Fields("HPLINKADD").Value) Then
            Text1105.Text = ""

        Else
            Text1105.Text = Rs1.Fields("HPLINKADD").Value
        End If

        ' Under HKS a blank PINBR falls back to the item number, so PIN is never left blank when
        ' NBR has a value; other case types copy PINBR as it is, blank or not.
        If CaseType = "HKS" Then

            If Trim(Rs1.Fields("PINBR").Value) = "" Then
                Text12.Text = Trim(Text10.Text) : ExpTableStru.PIN = Trim(Text10.Text)
            Else
                Text12.Text = Trim(Rs1.Fields("PINBR").Value) : ExpTableStru.PIN = Rs1.Fields("PINBR").Value
            End If
        Else
            Text12.Text = Trim(Rs1.Fields("PINBR").Value) : ExpTableStru.PIN = Trim(Rs1.Fields("PINBR").Value)
        End If

        Text13.Text = Rs1.Fields("FCTYNBR").Value
        Text14.Text = Rs1.Fields("BRAND").Value
        Text15.Text = Rs1.Fields("MODELA").Value
        Text16.Text = Rs1.Fields("MODELB").Value
        Text17.Text = Rs1.Fields("YEA").Value
        ' QTY, and the other OLD* values below, record the row's values as loaded, separate from
        ' the editable text boxes.
        Text18.Text = Rs1.Fields("QTY").Value : OLDQTY = Rs1.Fields("QTY").Value

        ' For quotes ("QT") the shipped total is not recomputed and keeps whatever value it
        ' already had; otherwise it is the sum of the ten BQ columns, e.g. 5+3+0+…+0 = 8.
        If ExpTableStru.PIQT <> "QT" Then
            OLDSHPQ = Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value + Rs1.Fields("BQ03").Value +
            Rs1.Fields("BQ04").Value + Rs1.Fields("BQ05").Value + Rs1.Fields("BQ06").Value +
            Rs1.Fields("BQ07").Value + Rs1.Fields("BQ08").Value + Rs1.Fields("BQ09").Value +
            Rs1.Fields("BQ10").Value
        End If

        Text19.Text = Rs1.Fields("UNIT").Value


        ' In RT mode Text110 is only pre-filled for QTAD/ODAD; the RT block further down replaces
        ' it with the computed margin in every case.
        If CaseType = "RT" Then
            If Para = "QTAD" Or Para = "ODAD" Then
                Text110.Text = FPFT
            Else

            End If
        Else

            ' Outside RT, an item that already has a unit price starts with 0 here, and only an
            ' unpriced item takes the default MPFT.
            If Rs1.Fields("QUP").Value <> 0 Then
                Text110.Text = 0
            Else
                Text110.Text = ExpTableStru.MPFT
            End If

        End If

        Text111.Text = Rs1.Fields("QUP").Value : ExpTableStru.MQUP = Rs1.Fields("QUP").Value : OLDUP = Rs1.Fields("QUP").Value
        Text112.Text = Rs1.Fields("FCTY").Value

        Text113.Text = Rs1.Fields("PICST").Value : ExpTableStru.MPIC = Rs1.Fields("PICST").Value
        Text114.Text = Rs1.Fields("CST").Value
        ' MMEA is the measure later multiplied by the per-measure freight in the profit formulas.
        Text115.Text = Rs1.Fields("MEA").Value : ExpTableStru.MMEA = Rs1.Fields("MEA").Value : OLDMEA = Rs1.Fields("MEA").Value
        Text116.Text = Rs1.Fields("QNTY").Value : OLDQNTY = Rs1.Fields("QNTY").Value
        Text117.Text = Rs1.Fields("PACK").Value
        Text118.Text = Rs1.Fields("NW").Value
        Text119.Text = Rs1.Fields("GW").Value : OLDGW = Rs1.Fields("GW").Value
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


        If IsDBNull(Rs1.Fields("CSREC").Value) = False Then
            Text140.Text = Rs1.Fields("CSREC").Value
        Else
            Text140.Text = ""

        End If

        ' Text141 takes a different column per case type: SASONBR for HKS, NCMNBR for RT (blank if
        ' NULL), and trimmed FBND for all others.
        If CaseType = "HKS" Then
            Text141.Text = Rs1.Fields("SASONBR").Value
        Else
            If CaseType = "RT" Then
                If IsDBNull(Rs1.Fields("NCMNBR").Value) = False Then
                    Text141.Text = Rs1.Fields("NCMNBR").Value
                Else
                    Text141.Text = ""

                End If
            Else
                Text141.Text = Trim(Rs1.Fields("FBND").Value)
            End If
        End If


        ' A stored value of exactly "Text1" after trimming counts as empty. Since And evaluates
        ' both sides, the Trim call depends on the NULL pass above having cleared NULLs.
        If IsDBNull(Rs1.Fields("SPMARK").Value) = False And Trim(Rs1.Fields("SPMARK").Value) <> "Text1" Then
            Text142.Text = Rs1.Fields("SPMARK").Value
        Else
            Text142.Text = ""
        End If

        If IsDBNull(Rs1.Fields("SPMARKCSTM").Value) = False And Trim(Rs1.Fields("SPMARKCSTM").Value) <> "Text1" Then
            Text143.Text = Rs1.Fields("SPMARKCSTM").Value
        Else
            Text143.Text = ""
        End If


        ' Dimensions, carton count and measure type come from the factory table when the item
        ' names a factory; otherwise they come from the item row.
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then
            ExpTableStru.MFA = Trim(Rs1.Fields("FCTY").Value)
            ' MFA is set just before ConnFctyTbl and cleared again after Rs8 is closed, so it
            ' holds a value only while this lookup runs.
            ConnFctyTbl()
            Rs8.Requery()
            Rs8.Index = "NBR"
            ' Seek on the "NBR" index positions Rs8 on the item's row; EOF = False means a match
            ' was found.
            Rs8.Seek(Trim(ExpTableStru.MNBR))

            If Rs8.EOF = False Then
                ' Same in-place NULL pass as for Rs1, here applied to the factory row and saved
                ' with Update.
                For BB As Integer = 0 To Rs8.Fields.Count - 1
                    If IsDBNull(Rs8(BB).Value) Then
                        If Rs8(BB).Type = 202 Then
                            Rs8(BB).Value = ""
                        Else
                            Rs8(BB).Value = 0
                        End If
                        Rs8.Update()
                    End If
                Next

                If IsDBNull(Rs8.Fields("LENGTH").Value) = False Then
                    Text70.Text = Rs8.Fields("LENGTH").Value
                Else
                    ' A missing dimension shows blank in this branch, while the item-row branch
                    ' below shows "0".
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

                ' A positive QNTY sets mode "1" and shows the count, e.g. QNTY 12 gives "1" and
                ' "12"; zero or less gives mode "2" with a count of "1".
                If Rs8.Fields("QNTY").Value > 0 Then
                    Text74.Text = "1"
                    Text75.Text = Rs8.Fields("QNTY").Value
                Else
                    Text74.Text = "2"
                    Text75.Text = "1"
                End If

                ' A blank measure type on the factory row falls back to the item's own CFTCBM.
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    Text76.Text = Rs8.Fields("CFTCBM").Value
                Else
                    Text76.Text = Rs1.Fields("CFTCBM").Value
                End If

            End If

            ' Rs8 is always closed and RsOp8 set to "N"; Conn8 is closed only when GoVer is
            ' neither LOCAL nor AZURE.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs8.Close() : Conn8.Close()
                RsOp8 = "N"
            Else
                Rs8.Close() : RsOp8 = "N"
            End If

            ExpTableStru.MFA = ""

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

        ' Picks the currency and rate used to convert PICST in the profit formulas. A nonzero
        ' stored CRUSD wins; next comes the RATE of the matching Rs100 row; a currency with no row
        ' gets rate 1.
        If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then

            ExpTableStru.PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
            If Rs1.Fields("CRUSD").Value <> 0 Then
                ExpTableStru.PiQtMfaRate = Rs1.Fields("CRUSD").Value
            Else
                Rs100.Requery()
                Rs100.Index = "DLR"
                Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))

                If Rs100.EOF = False Then
                    ExpTableStru.PiQtMfaRate = Rs100.Fields("RATE").Value
                Else
                    ExpTableStru.PiQtMfaRate = 1
                End If

            End If

        Else
            ' With no cost currency on the item, the local currency is assumed at rate 1.
            ExpTableStru.PiQtMfaDlr = LocUseDolr
            ExpTableStru.PiQtMfaRate = 1
        End If

        ' PiQtMeaRate converts between the item's measure type and FRTCAC. Equal types give 1.
        ' Item "2" with FRTCAC not "2" gives 35.315. Item not "2" with FRTCAC "2" gives 1/35.315.
        ' A blank type counts as "1".
        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then

            ExpTableStru.PiQtMFaMea = Rs1.Fields("CFTCBM").Value
            If Rs1.Fields("CFTCBM").Value = "2" Then
                If ExpTableStru.FRTCAC = "2" Then
                    ExpTableStru.PiQtMeaRate = 1
                Else
                    ExpTableStru.PiQtMeaRate = 35.315
                End If
            Else
                If ExpTableStru.FRTCAC = "2" Then
                    ExpTableStru.PiQtMeaRate = 1 / 35.315
                Else
                    ExpTableStru.PiQtMeaRate = 1
                End If
            End If
        Else
            ExpTableStru.PiQtMFaMea = "1"
            ExpTableStru.PiQtMeaRate = 1
        End If

        ' Freight per measure unit after conversion. E.g. MFRT 10 with item type "1" and FRTCAC
        ' "2" gives 10 × (1/35.315) ≈ 0.283.
        ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * ExpTableStru.PiQtMeaRate


        ' Both branches compute the same profit percentage OPFT. Only the RT branch writes it into
        ' Text110, rounded to 2 places; outside RT it is kept in ExpTableStru only. Both are
        ' skipped, giving 0, when PICST or QUP is 0.
        If CaseType = "RT" Then

            If ExpTableStru.MPIC <> 0 And ExpTableStru.MQUP <> 0 Then
                If ExpTableStru.MCAC = "1" Then
                    ' Markup on cost: with cost C = MPIC × PiQtMfaRate / MQRAT, the result is (QUP
                    ' − C) × 100 / C. E.g. MPIC 80, rates 1, QUP 100 gives (100 − 80) × 100 / 80 =
                    ' 25.
                    ExpTableStru.OPFT = ((ExpTableStru.MQUP - ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)) * 100) / ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)
                Else
                    If ExpTableStru.MCAC = "2" Then
                        ' QUP is first divided by (1 + MINS), then freight (PiQtUseMfrt × MMEA)
                        ' and cost C are taken off, and the rest is taken as a percentage of C.
                        ' E.g. QUP 110, MINS 0.1, freight 5, C 80 gives (100 − 5 − 80) × 100 / 80
                        ' = 18.75.
                        ExpTableStru.OPFT = (((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)) - (ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * 100 / ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)
                    Else
                        If ExpTableStru.MCAC = "3" Then
                            ' Same numerator as MCAC "2", but the base is cost plus freight. With
                            ' the figures above that is 15 × 100 / 85 ≈ 17.65.
                            ExpTableStru.OPFT = ((ExpTableStru.MQUP / (1 + ExpTableStru.MINS) - ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)) - (ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * 100 / (((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * ExpTableStru.MMEA))
                        Else
                            ' Any other MCAC gives margin on price: (QUP × (1 − MINS) − (C +
                            ' freight)) / QUP × 100. E.g. QUP 100, MINS 0, C 80, freight 0 gives
                            ' 20.
                            ExpTableStru.OPFT = (((((ExpTableStru.MQUP * (1 - ExpTableStru.MINS) - (((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)))) / ExpTableStru.MQUP) * 100))
                        End If
                    End If
                End If

                Text110.Text = Math.Round(ExpTableStru.OPFT, 2)

            Else
                Text110.Text = 0
            End If


        Else

            ' Same four formulas as the RT branch. OPFT is left for later code, and Text110 keeps
            ' the value set earlier.
            If ExpTableStru.MPIC <> 0 And ExpTableStru.MQUP <> 0 Then
                If ExpTableStru.MCAC = "1" Then
                    ExpTableStru.OPFT = ((ExpTableStru.MQUP - ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)) * 100) / ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)
                Else
                    If ExpTableStru.MCAC = "2" Then
                        ExpTableStru.OPFT = (((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)) - (ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * 100 / ((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT)
                    Else
                        If ExpTableStru.MCAC = "3" Then
                            ExpTableStru.OPFT = ((ExpTableStru.MQUP / (1 + ExpTableStru.MINS) - ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)) - (ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate / ExpTableStru.MQRAT)) * 100 / (((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * ExpTableStru.MMEA))
                        Else
                            ExpTableStru.OPFT = ((((((ExpTableStru.MQUP * (1 - ExpTableStru.MINS)) - (((ExpTableStru.MPIC * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + ((ExpTableStru.PiQtUseMfrt) * ExpTableStru.MMEA)))) / ExpTableStru.MQUP) * 100))
                        End If
                    End If

                End If

            Else
                ExpTableStru.OPFT = 0
            End If
        End If

        ' The extra description, code and price fields load only in "ODAM" mode; in other modes
        ' those boxes are left unchanged.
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

            ' A zero price shows as a blank box rather than "0".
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

            ' As with SPMARK, the non-short-circuit And relies on the NULL pass, so the comparison
            ' with 0 never sees DBNull.
            If IsDBNull(Rs1.Fields("UPUDR").Value) = False And Rs1.Fields("UPUDR").Value <> 0 Then
                Text224.Text = Rs1.Fields("UPUDR").Value
            Else
                Text224.Text = ""
            End If


            ' Text225 shows BRCN for ST (blank when 0), NCMNBR for RT (blank when NULL), and is
            ' blank for all other case types.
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

            ' BTL1 and BTL2 are each split into three 30-character slices at positions 1, 31 and
            ' 61. E.g. a 70-character value fills 30, 30 and 10 characters. Mid returns "" past
            ' the end, and text beyond 90 characters is not shown.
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
        If CaseType = "HKS" Then

            ' The warning runs only if the item has a factory set. The factory branch above
            ' leaves MFA empty, so the item's own factory field is used here.
            If Trim(Rs1.Fields("FCTY").Value) <> "" Then

                RsAuto.Requery()
                RsAuto.Index = "NBR"
                ' The lookup key ONBR and the compared OON are read from ExpTableStru as set
                ' elsewhere; this method assigns MNBR and MON, not these two.
                RsAuto.Seek(ExpTableStru.ONBR)
                If RsAuto.EOF = False Then
                    ' A message is shown only when a matching row exists and its trimmed OURNBR
                    ' differs from OON. It names the factory, ONBR, OON and the stored OURNBR, and
                    ' loading carries on afterwards.
                    If Trim(RsAuto.Fields("OURNBR").Value) <> Trim(ExpTableStru.OON) Then

                        MsgBox("工廠 " & Trim(Rs1.Fields("FCTY").Value) & " 的 [原廠編號] " & ExpTableStru.ONBR & " 所對應的 [ 公司編號} " & ExpTableStru.OON & " 與總資料庫不同 !! 總資料庫所對應的是 " & RsAuto.Fields("OURNBR").Value)

                    End If
                End If
            End If
        End If

        ' These calls run last so they see the text boxes and ExpTableStru values filled above.
        ' The price check is skipped when MAUT is "1", and LodQtTextAdd runs in every case.
        If MAUT <> "1" Then ChkCstmOdrPrice()
        LodQtTextAdd()
    End Sub


End Class
