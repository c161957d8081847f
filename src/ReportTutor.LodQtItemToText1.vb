' Copies the current record of recordset Rs1 into the ReportTutor form's text boxes and into
' shared module variables, and derives a percentage figure (OPFT) from its price, cost, currency
' and measure fields. The routine first replaces Null fields with empty text or zero and saves
' them, so the later direct reads never meet DBNull. It then branches on CaseType and Para to
' choose which fields feed which boxes. When the row names a factory, it reads dimensions from a
' second recordset (Rs8). It looks up a rate in Rs100 when needed, and finally hands off to
' ChkCstmOdrPrice and LodQtTextAdd.
Imports System.Math
Imports adox
Imports adodb
Imports excel = Microsoft.Office.Interop.Excel
Imports stdole
Imports system.runtime.interopservices.marshal
Imports system.runtime.interopservices
Imports office = Microsoft.Office.Core
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ProSinMdl03
Imports PELNEREX.ProSinMdl04
Imports PELNEREX.ProSinMdl05
Imports EXPMchrPublic
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Rs1 must already be positioned on a record, because every field is read from the current row
    ''' without an EOF check. Besides filling the form, this sets the module variables MNBR, MON,
    ''' PIN, MQUP, MPIC, MMEA, OPFT and the PiQt* values, which later code can read. It also keeps
    ''' the OLDQTY, OLDUP, OLDMEA, OLDQNTY, OLDGW and OLDSHPQ snapshots of the loaded values for
    ''' comparison after the user edits them.
    ''' </summary>
    Sub LodQtItemToText1()
        ControlHide()
        NowPiRec = Rs1.Fields("ITMREC").Value


        Dim ColCur As Double

        ' Null fields are filled and written back before anything is read, so the unguarded reads
        ' below see empty text or zero instead of Null. Examples are Trim on PINBR, the BQ01 to
        ' BQ10 sum and the numeric comparisons on QUP.
        For ColCur = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1(ColCur).Value) Then
                ' 202 is ADO's adVarWChar (variable-length Unicode text), so text columns get an
                ' empty string and every other type gets zero.
                If Rs1(ColCur).Type = 202 Then
                    Rs1(ColCur).Value = ""
                Else
                    Rs1(ColCur).Value = 0
                End If
                ' Update is called once for each filled field, so the replacement values are saved
                ' to the table, not only changed in memory.
                Rs1.Update()
            End If
        Next
        Text10.Text = CStr(Rs1.Fields("NBR").Value)
        ' The trimmed item number is kept in MNBR because it is the key later passed to Rs8.Seek
        ' for the factory lookup.
        MNBR = Trim(Rs1.Fields("NBR").Value)
        Text11.Text = Rs1.Fields("OURNBR").Value
        MON = Trim(Rs1.Fields("OURNBR").Value)

        If IsDBNull(Rs1.Fields("HPLINKADD").Value) Then Text1105.Text = "" Else Text1105.Text = Rs1.Fields("HPLINKADD").Value

        ' For HKS only, an empty PINBR falls back to the item number from NBR. For example, with
        ' PINBR blank and NBR "A100 ", both Text12 and PIN become "A100". Other case types copy
        ' PINBR even when it is empty.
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
        ' OLDQTY keeps the quantity as loaded; the other OLD* variables set below do the same for
        ' price, measure, quantity and gross weight.
        OLDQTY = Rs1.Fields("QTY").Value


        ' When PIQT is anything other than "QT", OLDSHPQ is the total of the ten BQ columns.
        ' Because of the null-fill above, a missing column adds zero rather than failing the sum.
        If PIQT <> "QT" Then
            OLDSHPQ = Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value _
                     + Rs1.Fields("BQ03").Value + Rs1.Fields("BQ04").Value _
                       + Rs1.Fields("BQ05").Value + Rs1.Fields("BQ06").Value _
                      + Rs1.Fields("BQ07").Value + Rs1.Fields("BQ08").Value _
                      + Rs1.Fields("BQ09").Value + Rs1.Fields("BQ10").Value
        End If


        Text19.Text = Rs1.Fields("UNIT").Value

        ' Text110 gets an initial value here. For RT it takes FPFT only when Para is QTAD or ODAD,
        ' and is otherwise left as it was. For the other case types it shows 0 when QUP is nonzero
        ' and MPFT when QUP is zero. In the RT case it is overwritten again further down by the
        ' rounded OPFT.
        If CaseType = "RT" Then
            If Para = "QTAD" Or Para = "ODAD" Then
                Text110.Text = FPFT
            Else
            End If
        Else
            If Rs1.Fields("QUP").Value <> 0 Then
                Text110.Text = 0
            Else
                Text110.Text = MPFT
            End If
        End If

        Text111.Text = Rs1.Fields("QUP").Value
        ' MQUP and MPIC are the two values that gate and drive the OPFT calculation further down.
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



        If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
            Text140.Text = Rs1.Fields("CSREC").Value
        Else
            Text140.Text = ""
        End If


        ' The source of Text141 depends on the case type: SASONBR for HKS, BARCODENBR for RT
        ' (blank when Null), and FBND for all others.
        If CaseType = "HKS" Then
            Text141.Text = Rs1.Fields("SASONBR").Value
        Else
            If CaseType = "RT" Then
                If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                    Text141.Text = Rs1.Fields("BARCODENBR").Value
                Else
                    Text141.Text = ""
                End If

            Else
                Text141.Text = Rs1.Fields("FBND").Value 'FBND'
            End If
        End If


        ' A value that trims to exactly "Text1" is treated like an empty value and shows as blank,
        ' the same as Null.
        If Not IsDBNull(Rs1.Fields("SPMARK").Value) And Trim(Rs1.Fields("SPMARK").Value) <> "Text1" Then Text142.Text = Rs1.Fields("SPMARK").Value Else Text142.Text = ""
        If Not IsDBNull(Rs1.Fields("SPMARKCSTM").Value) And Trim(Rs1.Fields("SPMARKCSTM").Value) <> "Text1" Then Text143.Text = Rs1.Fields("SPMARKCSTM").Value Else Text143.Text = ""

        Dim FFCC As Integer

        ' A nonblank FCTY means the dimensions, carton count and measure flag come from the
        ' factory table opened by ConnFctyTbl. Otherwise they come from Rs1 itself. MFA is set
        ' just before that call and cleared after the table is closed.
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then
            MFA = Trim(Rs1.Fields("FCTY").Value)
            Call ConnFctyTbl()
            ' Requery refreshes the rows before Seek. Index must be set before Seek, because ADO
            ' Seek searches the current index. If no row matches the trimmed MNBR, the cursor
            ' lands on EOF and the text boxes keep their previous contents.
            Rs8.Requery()
            Rs8.Index = "NBR"
            Rs8.Seek(Trim(MNBR))
            If Rs8.EOF = False Then
                ' This is the same null-fill as for Rs1. It is needed because QNTY and CFTCBM on
                ' Rs8 are compared and trimmed below without a Null check.
                For FFCC = 0 To Rs8.Fields.Count - 1
                    If IsDBNull(Rs8(FFCC).Value) Then
                        If Rs8(FFCC).Type = 202 Then
                            Rs8(FFCC).Value = ""
                        Else
                            Rs8(FFCC).Value = 0
                        End If
                        Rs8.Update()
                    End If
                Next FFCC
                If Not IsDBNull(Rs8.Fields("LENGTH").Value) Then
                    Text70.Text = Rs8.Fields("LENGTH").Value
                Else
                    Text70.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("WIDTH").Value) Then
                    Text71.Text = Rs8.Fields("WIDTH").Value
                Else
                    Text71.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("HEIGHT").Value) Then
                    Text72.Text = Rs8.Fields("HEIGHT").Value
                Else
                    Text72.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("CMINCH").Value) Then
                    Text73.Text = Rs8.Fields("CMINCH").Value
                Else
                    Text73.Text = "1"
                End If
                ' A positive QNTY sets Text74 to "1" and shows the count in Text75. Zero or a
                ' negative value sets Text74 to "2" and forces Text75 to "1". For example, QNTY 12
                ' gives "1" and "12", and QNTY 0 gives "2" and "1".
                If Rs8.Fields("QNTY").Value > 0 Then
                    Text74.Text = "1"
                    Text75.Text = Rs8.Fields("QNTY").Value
                Else
                    Text74.Text = "2"
                    Text75.Text = "1"
                End If
                ' When the factory row has no CFTCBM value, the flag from the Rs1 row is used
                ' instead.
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    Text76.Text = Rs8.Fields("CFTCBM").Value
                Else
                    Text76.Text = Rs1.Fields("CFTCBM").Value
                End If


            End If

            ' Rs8 is always closed and RsOp8 is marked "N". Conn8 is closed as well only when
            ' GoVer is neither LOCAL nor AZURE.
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
            ' Without a factory, missing dimensions default to "0" here, whereas the factory
            ' branch leaves them blank. CMINCH defaults to "1" in both branches.
            If Not IsDBNull(Rs1.Fields("LENGTH").Value) Then
                Text70.Text = Rs1.Fields("LENGTH").Value
            Else
                Text70.Text = "0"
            End If
            If Not IsDBNull(Rs1.Fields("WIDTH").Value) Then
                Text71.Text = Rs1.Fields("WIDTH").Value
            Else
                Text71.Text = "0"
            End If
            If Not IsDBNull(Rs1.Fields("HEIGHT").Value) Then
                Text72.Text = Rs1.Fields("HEIGHT").Value
            Else
                Text72.Text = "0"
            End If
            If Not IsDBNull(Rs1.Fields("CMINCH").Value) Then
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

        ' This picks the currency and rate used to convert MPIC. A nonzero CRUSD on the row wins.
        ' Failing that, Rs100 is searched on its DLR index, and the rate falls back to 1 when the
        ' code is not found. A blank CSTDLR uses LocUseDolr at rate 1.
        If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
            PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
            If Rs1.Fields("CRUSD").Value <> 0 Then
                PiQtMfaRate = Rs1.Fields("CRUSD").Value
            Else
                Rs100.Requery()
                Rs100.Index = "DLR"
                Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))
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

        ' PiQtMeaRate scales MFRT only when the row's CFTCBM flag and FRTCAC disagree. If CFTCBM
        ' is "2" and FRTCAC is not "2", the factor is 35.315. If CFTCBM is not "2" and FRTCAC is
        ' "2", it is about 1/35.315. In all other cases it is 1. A blank flag is stored as "1"
        ' with rate 1.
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
        ' For example, MFRT 10 with rate 35.315 gives 353.15, and with the small rate gives about
        ' 0.283. This value is multiplied by MMEA in the OPFT formulas.
        PiQtUseMfrt = MFRT * PiQtMeaRate


        ' Both branches compute OPFT with the same four MCAC formulas. Only the RT branch writes
        ' it, rounded, into Text110. When MPIC or MQUP is zero, RT shows 0, while the other case
        ' types set OPFT to 0 and leave Text110 unchanged.
        If CaseType = "RT" Then
            If MPIC <> 0 And MQUP <> 0 Then
                ' MCAC "1" is the percentage of MQUP over the converted cost
                ' MPIC*PiQtMfaRate/MQRAT. For example, MQUP 12, MPIC 10 and both rates 1 give
                ' (12-10)*100/10 = 20.
                If MCAC = "1" Then
                    OPFT = ((MQUP - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)
                Else
                    If MCAC = "2" Then
                        ' MCAC "2" first divides MQUP by (1+MINS), then subtracts the freight term
                        ' and the converted cost, and divides by the cost. For example, MQUP 11,
                        ' MINS 0.1, freight term 1 and cost 8 give (10-1-8)*100/8 = 12.5.
                        OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)
                    Else
                        If MCAC = "3" Then
                            ' This differs from "2" only in the divisor, which is cost plus
                            ' freight. The same numbers give (10-1-8)*100/9 = 11.11.
                            OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))
                        Else
                            ' Any other MCAC value takes the margin on MQUP itself after
                            ' multiplying by (1-MINS). For example, MQUP 12, MINS 0, cost 10 and
                            ' freight 0 give (12-10)/12*100 = 16.67.
                            OPFT = (((MQUP * (1 - MINS)) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100
                        End If
                    End If
                End If

                ' The value is rounded to two decimals only for display; OPFT keeps full
                ' precision.
                Text110.Text = System.Math.Round(OPFT, 2)
            Else
                Text110.Text = 0
            End If
        Else
            If MPIC <> 0 And MQUP <> 0 Then
                If MCAC = "1" Then
                    OPFT = ((MQUP - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)
                Else
                    If MCAC = "2" Then
                        OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)
                    Else
                        If MCAC = "3" Then
                            OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))
                        Else
                            OPFT = (((MQUP * (1 - MINS)) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100
                        End If
                    End If
                End If
            Else
                OPFT = 0
            End If
        End If

        ' Only the ODAM mode loads the DESC, DESE, code and extra price fields. Each text value is
        ' trimmed, and Null is shown as blank.
        If Para = "ODAM" Then
            If Not IsDBNull(Rs1.Fields("DESC1").Value) Then
                Text20.Text = Trim(Rs1.Fields("DESC1").Value)
            Else
                Text20.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC2").Value) Then
                Text21.Text = Trim(Rs1.Fields("DESC2").Value)
            Else
                Text21.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC3").Value) Then
                Text22.Text = Trim(Rs1.Fields("DESC3").Value)
            Else
                Text22.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC4").Value) Then
                Text23.Text = Trim(Rs1.Fields("DESC4").Value)
            Else
                Text23.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESC5").Value) Then
                Text24.Text = Trim(Rs1.Fields("DESC5").Value)
            Else
                Text24.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC6").Value) Then
                Text25.Text = Trim(Rs1.Fields("DESC6").Value)
            Else
                Text25.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC7").Value) Then
                Text26.Text = Trim(Rs1.Fields("DESC7").Value)
            Else
                Text26.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC8").Value) Then
                Text27.Text = Trim(Rs1.Fields("DESC8").Value)
            Else
                Text27.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC9").Value) Then
                Text28.Text = Trim(Rs1.Fields("DESC9").Value)
            Else
                Text28.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC10").Value) Then
                Text29.Text = Trim(Rs1.Fields("DESC10").Value)
            Else
                Text29.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE1").Value) Then
                Text210.Text = Trim(Rs1.Fields("DESE1").Value)
            Else
                Text210.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE2").Value) Then
                Text211.Text = Trim(Rs1.Fields("DESE2").Value)
            Else
                Text211.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE3").Value) Then
                Text212.Text = Trim(Rs1.Fields("DESE3").Value)
            Else
                Text212.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE4").Value) Then
                Text213.Text = Trim(Rs1.Fields("DESE4").Value)
            Else
                Text213.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE5").Value) Then
                Text214.Text = Trim(Rs1.Fields("DESE5").Value)
            Else
                Text214.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE6").Value) Then
                Text215.Text = Trim(Rs1.Fields("DESE6").Value)
            Else
                Text215.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE7").Value) Then
                Text216.Text = Trim(Rs1.Fields("DESE7").Value)
            Else
                Text216.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE8").Value) Then
                Text217.Text = Trim(Rs1.Fields("DESE8").Value)
            Else
                Text217.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE9").Value) Then
                Text218.Text = Trim(Rs1.Fields("DESE9").Value)
            Else
                Text218.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESE10").Value) Then
                Text219.Text = Trim(Rs1.Fields("DESE10").Value)
            Else
                Text219.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("CBCNBR").Value) Then
                Text220.Text = Trim(Rs1.Fields("CBCNBR").Value)
            Else
                Text220.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("CODENBR").Value) Then
                Text221.Text = Trim(Rs1.Fields("CODENBR").Value)
            Else
                Text221.Text = ""
            End If

            ' A zero UPCBC or UPINV is shown as a blank box rather than "0"; UPUDR is also blanked
            ' when zero.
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
            If Not IsDBNull(Rs1.Fields("UPUDR").Value) And Rs1.Fields("UPUDR").Value <> 0 Then
                Text224.Text = Rs1.Fields("UPUDR").Value
            Else
                Text224.Text = ""
            End If

            ' Text225 shows BRCN for ST (blank when zero), NCMNBR for RT (blank when Null), and is
            ' blank for every other case type.
            If CaseType = "ST" Then
                If Rs1.Fields("BRCN").Value <> 0 Then
                    Text225.Text = Rs1.Fields("BRCN").Value
                Else
                    Text225.Text = ""
                End If
            Else
                If CaseType = "RT" Then
                    If Not IsDBNull(Rs1.Fields("NCMNBR").Value) Then
                        Text225.Text = Rs1.Fields("NCMNBR").Value
                    Else
                        Text225.Text = ""
                    End If
                Else
                    Text225.Text = ""
                End If
            End If


            ' For ST, each BTL field is split into three 30-character slices, trimmed. Mid returns
            ' an empty string past the end, so a 70-character BTL1 fills Text226 and Text227 with
            ' 30 characters each and Text228 with the last 10.
            If CaseType = "ST" Then
                If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                    Text226.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 1, 30))
                Else
                    Text226.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                    Text227.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 31, 30))
                Else
                    Text227.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                    Text228.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 61, 30))
                Else
                    Text228.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                    Text229.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 1, 30))
                Else
                    Text229.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                    Text230.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 31, 30))
                Else
                    Text230.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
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


        ' ChkCstmOdrPrice runs only when MAUT is not "1", after every field and OPFT above have
        ' been set.
        If MAUT <> "1" Then
            Call ChkCstmOdrPrice()
        End If

        ' LodQtTextAdd is always the last step, so it sees the form and module variables fully
        ' loaded.
        Call LodQtTextAdd()

    End Sub

End Class
