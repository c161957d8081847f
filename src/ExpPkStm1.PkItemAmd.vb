' PkItemAmd saves one packing-list line from the form's text boxes into Rs1, at the record whose
' ITMREC equals PKREC. From the start and end package numbers it works out the carton count,
' quantity and total net weight, gross weight and measure. When ExpTableStru.PINO is set, it also
' updates the Rs5 record keyed by RECN: it puts PKNO into one of ten PK/BQ slots and adds QTYCHK
' to that slot. It may then pass the line to DoStdPkgToPiFcty. Under Para2 "AM" the running totals
' TTPKG, TTGW and TTMEA move by the new line value minus OCTN1, OTGW and OTMEA. Under "DL" the
' line is deleted and the totals are rebuilt. Every path ends by resetting the view and then
' either reselecting a line through PkItemChoose or closing the form.
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    '---- 此副程式是將各項資料放回到 ITEM 內的資料庫內 ------
    Sub PkItemAmd()
        ' OTEXPN holds the slot field name built in the Rs5 loop, such as "PK03". VOTP1 is a
        ' "Y"/"N" flag that turns "Y" once PKNO is found in a slot.
        Dim OTEXPN, VOTP1 As Object
        ' All Rs1.Fields writes below go to the record found here. Requery refreshes the
        ' recordset, then Index plus Seek move to the row whose ITMREC matches PKREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC))
        ' A non-empty PINO takes the full path, which also writes the Rs5 slots. An empty PINO
        ' only handles the AM and DL subsets further down.
        If ExpTableStru.PINO <> "" Then
            '--------------------
            If ProSinMdl01.Para2 = "DL" Then
                Text10.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            '----------------
            If Trim$(Text10.Text) = "" OrElse Text10.Text = 0 Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 is only refreshed when a non-zero start number is given; otherwise it keeps
                ' whatever value it had.
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim$(Text11.Text) = "" OrElse Text11.Text = 0 Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim$(Text12.Text) = "" OrElse Text12.Text = 0 Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim$(Text13.Text) = "" OrElse Text13.Text = 0 Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim$(Text14.Text) = "" OrElse Text14.Text = 0 Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim$(Text15.Text) = "" OrElse Text15.Text = 0 Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If

            ' A zero start number also clears the "NO." prefix stored in S1.
            If CDbl(Text10.Text) <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' A non-zero end number makes this a range line, which sets the "-" separator and "@"
            ' marker used with PK1/PK2.
            If CDbl(Text11.Text) <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                ' With only an end number, the start is set equal to it, so the range is exactly
                ' one carton.
                If CDbl(Text10.Text) = 0 Then Text10.Text = Text11.Text : Rs1.Fields("PK1").Value = Text11.Text
                ' Quantity is cartons times per-carton quantity. For example, PK1=5, PK2=9 and
                ' Text12=12 give CTN1 = 9-5+1 = 5 and Q = 60.
                Rs1.Fields("Q").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                If ProSinMdl01.Para2 = "AM" Then
                    ' In amend mode TTPKG gains the new carton count minus OCTN1. With 5 new
                    ' cartons and OCTN1=3, TTPKG rises by 2.
                    TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) - OCTN1
                End If
            Else
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                ' Without an end number, Q is just the per-carton quantity. CTN1 becomes 1 only
                ' when a start number exists; otherwise the stored CTN1 is left as it was.
                Rs1.Fields("Q").Value = Text12.Text
                If CDbl(Text10.Text) <> 0 Then Rs1.Fields("CTN1").Value = 1
                ' The line counts as one carton when PK1 is non-zero and as none otherwise, less
                ' OCTN1.
                If ProSinMdl01.Para2 = "AM" Then TTPKG = TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0) - OCTN1
            End If
            ' Text12 compares as a number here because it was normalised above.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' TNW scales the per-carton net weight by the carton range. For example, NW 2.5 across
            ' cartons 5..9 gives TNW = 12.5. A single carton keeps TNW = NW.
            If CDbl(Text13.Text) <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            ' GW and TGW follow the same range rule as NW and TNW. In amend mode TTGW also moves
            ' by the new TGW minus OTGW.
            If CDbl(Text14.Text) <> 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    If ProSinMdl01.Para2 = "AM" Then
                        TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)) - OTGW
                    End If
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    If ProSinMdl01.Para2 = "AM" Then
                        TTGW = TTGW + CDbl(Text14.Text) - OTGW
                    End If
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            ' FRTCAC "2" stores the measure rounded to 4 decimals; any other value rounds to 2.
            ' For example, 0.123456 becomes 0.1235 or 0.12. TMEA multiplies this rounded value,
            ' not the raw entry, by the carton count.
            If CDbl(Text15.Text) <> 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        If ProSinMdl01.Para2 = "AM" Then
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                        End If
                        If ProSinMdl01.Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If ProSinMdl01.Para2 = "AM" Then
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                        End If
                        If ProSinMdl01.Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        If ProSinMdl01.Para2 = "AM" Then
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If ProSinMdl01.Para2 = "AM" Then
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            If Trim$(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            ' PkTailChr keeps the tail text entered for this line, so it is available outside this
            ' method.
            PkTailChr = Text16.Text
            ' HSCODE is written only for case type "RT" and a non-blank entry; a blank box leaves
            ' the stored code unchanged.
            If ProSinMdl01.CaseType = "RT" Then
                If Trim$(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' The identification fields and the four sets of ten description lines (DES, DESP,
            ' DESC, DESE) are copied from Text130 through Text169 in order.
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

            Rs1.Fields("UNIT").Value = Text170.Text
            Rs1.Fields("CUNIT").Value = Text171.Text
            ' PIODNB ties the line to the current PINO. The DoStdPkgToPiFcty checks below need it
            ' to be non-blank.
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            ' SHMK stores "D" when OptFcty is checked and "A" otherwise.
            If OptFcty.Checked = True Then
                Rs1.Fields("SHMK").Value = "D"
            Else
                Rs1.Fields("SHMK").Value = "A"
            End If

            ' The Rs1 line is committed before Rs5 is touched. The later checks read these stored
            ' values back.
            Rs1.Update()

            ' Rs5 is positioned on the record whose ITMREC equals RECN. The slot updates below
            ' apply to that record.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)

            ' Every null field becomes "" if it is adVarWChar and 0 otherwise, so the Trim tests
            ' and the BQ sums below never meet DBNull. Only adVarWChar is treated as text; any
            ' other type receives 0.
            For I = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(I).Value) Then
                    If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                        Rs5.Fields(I).Value = ""
                    Else
                        Rs5.Fields(I).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            Rs5.Update()
            ' The CFTCBM value read here is later copied onto the Rs1 line when the two differ.
            MainItemMea = Rs5.Fields("CFTCBM").Value  ' CFTCBM
            VOTP1 = "N"
            ' The scan runs through slots PK01..PK10 with their BQ01..BQ10 quantities. The first
            ' blank slot reached before a match is claimed for PKNO, so a match in a later slot is
            ' never reached. For example, PK01="A" with PK02 blank and PKNO="B" writes "B" into
            ' PK02 and QTYCHK into BQ02.
            For I = 1 To 10
                OTEXPN = "PK" + Format(I, "00")
                BB = "BQ" + Format(I, "00")
                If Not (IsDBNull(Rs5.Fields(OTEXPN))) And Trim$(Rs5.Fields(OTEXPN).Value) <> "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        ' A matching slot with no positive quantity is reset to QTYCHK2. Otherwise
                        ' QTYCHK is added to it, and PSHQTY mirrors the slot's new quantity either
                        ' way.
                        If Rs5.Fields(BB).Value <= 0 Then
                            Rs5.Fields(BB).Value = QTYCHK2
                            Rs5.Fields("PSHQTY").Value = QTYCHK2
                        Else
                            Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields(BB).Value
                        End If
                        Rs5.Update()
                        I = 16
                    End If
                Else
                    If VOTP1 = "N" Then
                        ' This branch writes without its own Update; the Update after the TSHQTY
                        ' total commits it.
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        I = 16
                    End If
                End If
            Next
            ' TSHQTY is the sum of all ten slot quantities. The sum depends on the null-to-zero
            ' pass above, which keeps any DBNull slot out of the arithmetic.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Rs5.Update()
            ' Both sides are trimmed before comparing, so a difference only in spacing does not
            ' cause a rewrite.
            If Trim$(Rs1.Fields("CFTCBM").Value) <> Trim$(MainItemMea) Then
                Rs1.Fields("CFTCBM").Value = MainItemMea
                Rs1.Update()
            End If
            ' For case types STA, STB and STM, the line goes to DoStdPkgToPiFcty once PK1, NW, GW,
            ' MEA and SQ are non-zero and PIODNB is set. Other case types also need PK2, OptStdPk
            ' checked, and Version/FRTCAC paired as TW with "1" or CN with "2".
            If (ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB") Or ProSinMdl01.CaseType = "STM" Then
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 _
                And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim$(Rs1.Fields("PIODNB").Value) <> "" Then
                    Call DoStdPkgToPiFcty()
                End If
            Else
                If OptStdPk.Checked = True Then
                    If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 _
                    And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim$(Rs1.Fields("PIODNB").Value) <> "" Then
                        '-----
                        If ProSinMdl01.Version = "TW" And ExpTableStru.FRTCAC = "1" Then
                            Call DoStdPkgToPiFcty()
                        End If
                        If ProSinMdl01.Version = "CN" And ExpTableStru.FRTCAC = "2" Then
                            Call DoStdPkgToPiFcty()
                        End If
                    End If
                End If
            End If

            ' QTYCHK is cleared after it has been applied to the slot, so a later call does not
            ' add the same quantity again.
            QTYCHK = 0
            TEMPI = "N"
            If ProSinMdl01.NETORSIN <> "NET1" And ProSinMdl01.NETORSIN <> "SIN" Then
            Else
            End If

        Else  '04/11/03
            '20061016
            If ProSinMdl01.Para2 = "AM" Then
                ' Without PINO, amend only turns blank boxes into "0"; no CDbl normalisation is
                ' done. Text12 is not read here, so Q, SQ, the Rs5 slots and the identification
                ' fields are left untouched.
                If Trim(Text10.Text) = "" Then Text10.Text = 0
                If Trim(Text11.Text) = "" Then Text11.Text = 0
                If Trim(Text13.Text) = "" Then Text13.Text = 0
                If Trim(Text14.Text) = "" Then Text14.Text = 0
                If Trim(Text15.Text) = "" Then Text15.Text = 0
                If CDbl(Text10.Text) <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If CDbl(Text11.Text) <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' As above, a lone end number becomes a one-carton range by copying it into
                    ' the start.
                    If CDbl(Text10.Text) = 0 Then Text10.Text = Text11.Text : Rs1.Fields("PK1").Value = Text11.Text
                    Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    If ProSinMdl01.Para2 = "AM" Then
                        TTPKG = TTPKG + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If CDbl(Text10.Text) <> 0 Then Rs1.Fields("CTN1").Value = 1
                    If ProSinMdl01.Para2 = "AM" Then
                        TTPKG = TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0) - OCTN1
                    End If
                End If
                If CDbl(Text13.Text) <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If CDbl(Text14.Text) <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        If ProSinMdl01.Para2 = "AM" Then
                            TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)) - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If ProSinMdl01.Para2 = "AM" Then
                            TTGW = TTGW + CDbl(Text14.Text) - OTGW
                        End If
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If

                If CDbl(Text15.Text) <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If ProSinMdl01.Para2 = "AM" Then
                                TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If ProSinMdl01.Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If ProSinMdl01.Para2 = "AM" Then
                                TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If ProSinMdl01.Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim$(Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If ProSinMdl01.CaseType = "RT" Then
                    If Trim$(Text17.Text) <> "" Then
                        Rs1.Fields("HSCODE").Value = Text17.Text
                    End If
                End If
                ' The same ten boxes, Text18 through Text117, fill all four description sets, so
                ' DES, DESP, DESC and DESE end up identical.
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
                '-------------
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
                Rs1.Update()
            End If
            ' When the line to delete carries NMK "L", the mark is handed to a neighbouring line.
            ' This happens before the shared delete code below runs.
            If ProSinMdl01.Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    ' The code steps back one record. If that runs past the start, it returns to
                    ' the first record, so for the first line the check applies to that same
                    ' record.
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF Then
                            Rs1.MoveNext()
                        End If
                    End If
                    ' Only a neighbour marked "Y" is changed to "L"; any other value leaves the
                    ' mark unassigned.
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
            End If
        End If

        If ProSinMdl01.Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC))
            ' After the delete, every line is renumbered from 1 in recordset order. TTNW, TTGW,
            ' TTMEA and TTPKG are rebuilt from the stored line totals, which replaces any running
            ' adjustments made above. The requery drops the deleted line, so with no line left BOF
            ' and EOF are both set and the loop below does not run.
            Rs1.Delete(AffectEnum.adAffectCurrent)
            Rs1.Update()
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            PKRECNO = 1
            Do While Not Rs1.EOF
                Rs1.Fields("ITMREC").Value = PKRECNO
                Rs1.Update()
                If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                ' A range line adds PK2-PK1+1 cartons and has CTN1 recomputed; for example, PK1=3
                ' and PK2=7 give 5. A single-number line adds 1. Lines with PK1 = 0 add nothing
                ' and leave the labels alone.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    LASTPKG = Rs1.Fields("PK2").Value
                    ' The labels are rewritten on each counted line, so after the loop they show
                    ' the last counted line. LASTPKG is that line's end number, or its start
                    ' number when there is no end.
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                    Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                    Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                    Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                Else
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1.Fields("CTN1").Value = 1
                        LASTPKG = Rs1.Fields("PK1").Value
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    End If
                End If
                PKRECNO = PKRECNO + 1
                Rs1.MoveNext()
            Loop
            MsgBox("此項已經被刪除了 !!!")
        End If
        ' Every path resets the controls and BeginShow. Then either a remaining line is selected,
        ' or an empty recordset closes the connections and this form and returns to EXPALL.
        ControlHide()
        ControlHide2()
        BeginShow = "N"
        If Rs1.RecordCount > 0 Then
            PkItemChoose()
        Else
            MsgBox("此張裝箱單已經沒有資料了 !")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

End Class
