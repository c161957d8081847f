' Writes one order line into TABLE1 of a Jet database whose path is built from OCntyDir and MCNTY;
' the order's values come from module-level variables such as MNBR, MON, MQ, MUP and MPIC. The
' connection and recordset are opened once and kept in the shared Conn4 and Rs4, and RsOp4 is set
' to "Y" so later calls reuse them. A new NBR gets a fresh row seeded with the order's
' descriptions, prices and costs. An existing NBR has its quantity summed and its latest, highest
' and lowest price and cost updated. That updated row is then copied into every row sharing its
' OURNBR, so the linked rows stay identical.
Imports PELNEREX.ProSinMdl01
Partial Module ExpOdrToHistory

    Public Sub PiToCnty()
        Dim PiNo As Object, PiName As String, PiNbr As String
        ' The method does nothing when both MNBR and MON are blank.
        If Trim(MNBR) <> "" Or Trim(MON) <> "" Then
            If RsOp4 <> "Y" Then
                ' AdoCntyFile is called only on the first pass, while RsOp4 is not "Y", and before
                ' the database path is built from OCntyDir and MCNTY.
                AdoCntyFile()
                SqlString4 = "TABLE1"
                Conn4 = New ADODB.Connection
                Rs4 = New ADODB.Recordset
                Mdb4 = OCntyDir & MCNTY & ".MDB;"
                Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' A server-side cursor is used together with adCmdTableDirect below, which is what
                ' lets the later Index and Seek calls work against Jet.
                Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString4 = "TABLE1"
                Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp4 = "Y"
            End If
            ' Every lookup follows the same pattern: Requery, choose an Index, then Seek. When
            ' Seek finds no match the recordset is left at EOF, and EOF is the test used next.
            Rs4.Requery()
            Rs4.Index = "NBR"
            Rs4.Seek(MNBR)
            ' No row has this NBR, so a new one is built. The method then jumps to loop1, skipping
            ' quantity summing and OURNBR propagation.
            If Rs4.EOF = True Then
                Rs4.AddNew()
                ' Every column first gets a non-null default and the row is saved. Type 202
                ' (adVarWChar) gets "", anything else gets 0, so columns not set below never stay
                ' null.
                For w As Integer = 0 To Rs4.Fields.Count - 1
                    If Rs4.Fields(w).Type = 202 Then
                        Rs4.Fields(w).Value = ""
                    Else
                        Rs4.Fields(w).Value = 0
                    End If
                Next
                Rs4.Update()
                Rs4.Fields("NBR").Value = MNBR
                Rs4.Fields("OURNBR").Value = MON
                Rs4.Fields("PINBR").Value = PIN
                Rs4.Fields("BRAND").Value = MBND
                Rs4.Fields("MODELA").Value = MDLA
                Rs4.Fields("MODELB").Value = MDLB
                Rs4.Fields("YEA").Value = MYE
                Rs4.Fields("UNIT").Value = MU
                Rs4.Fields("MEA").Value = MMEA
                Rs4.Fields("DES1").Value = MDS1
                Rs4.Fields("DES2").Value = MDS2
                Rs4.Fields("DES3").Value = MDS3
                Rs4.Fields("DES4").Value = MDS4
                Rs4.Fields("DES5").Value = MDS5
                Rs4.Fields("DES6").Value = MDS6
                Rs4.Fields("DES7").Value = MDS7
                Rs4.Fields("DES8").Value = MDS8
                Rs4.Fields("DES9").Value = MDS9
                Rs4.Fields("DES10").Value = MDS10
                ' When no separate DESP text was given (MDP1 blank), DESP1 to DESP10 copy DES1 to
                ' DES10.
                If Trim(MDP1) <> "" Then
                    Rs4.Fields("DESP1").Value = MDP1
                    Rs4.Fields("DESP2").Value = MDP2
                    Rs4.Fields("DESP3").Value = MDP3
                    Rs4.Fields("DESP4").Value = MDP4
                    Rs4.Fields("DESP5").Value = MDP5
                    Rs4.Fields("DESP6").Value = MDP6
                    Rs4.Fields("DESP7").Value = MDP7
                    Rs4.Fields("DESP8").Value = MDP8
                    Rs4.Fields("DESP9").Value = MDP9
                    Rs4.Fields("DESP10").Value = MDP10
                Else
                    Rs4.Fields("DESP1").Value = MDS1
                    Rs4.Fields("DESP2").Value = MDS2
                    Rs4.Fields("DESP3").Value = MDS3
                    Rs4.Fields("DESP4").Value = MDS4
                    Rs4.Fields("DESP5").Value = MDS5
                    Rs4.Fields("DESP6").Value = MDS6
                    Rs4.Fields("DESP7").Value = MDS7
                    Rs4.Fields("DESP8").Value = MDS8
                    Rs4.Fields("DESP9").Value = MDS9
                    Rs4.Fields("DESP10").Value = MDS10
                End If
                ' A new row starts with its H, L and P prices all equal to MUP and its three costs
                ' all equal to MPIC, with MFA stored beside each cost. The currency is always
                ' "US$" and every date is Today.
                Rs4.Fields("HUP").Value = MUP
                Rs4.Fields("HQRAT").Value = MRATE
                Rs4.Fields("HCRY").Value = "US$"
                Rs4.Fields("HUDTE").Value = Today
                Rs4.Fields("LUP").Value = MUP
                Rs4.Fields("LQRAT").Value = MRATE
                Rs4.Fields("LCRY").Value = "US$"
                Rs4.Fields("LUDTE").Value = Today
                Rs4.Fields("PUP").Value = MUP
                Rs4.Fields("PQRAT").Value = MRATE
                Rs4.Fields("PCRY").Value = "US$"
                Rs4.Fields("PUDTE").Value = Today
                Rs4.Fields("HFCTY").Value = MFA
                Rs4.Fields("HCOST").Value = MPIC
                Rs4.Fields("HCDTE").Value = Today
                Rs4.Fields("LFCTY").Value = MFA
                Rs4.Fields("LCOST").Value = MPIC
                Rs4.Fields("LCDTE").Value = Today
                Rs4.Fields("PFCTY").Value = MFA
                Rs4.Fields("PCOST").Value = MPIC
                Rs4.Fields("PCDTE").Value = Today
                Rs4.Fields("PIQ").Value = MQ
                Rs4.Update()
                GoTo loop1
            End If
            PiNo = Rs4.Fields("OURNBR").Value
            ' The row's OURNBR differs from MON, so the code looks for another row that already
            ' carries MON. If one is found, that row becomes the one updated (PiNbr) and this
            ' row's OURNBR is changed to MON, linking the two. If none is found, this row keeps
            ' its old OURNBR and is updated itself.
            If Trim(Rs4.Fields("OURNBR").Value) <> Trim(MON) Then
                Rs4.Requery()
                Rs4.Index = "OURNBR"
                Rs4.Seek(MON)
                If Rs4.EOF = False Then
                    PiName = "HAVEOTHER"
                    PiNbr = Rs4.Fields("NBR").Value
                    ' The OURNBR seek moved the cursor, so MNBR's row must be found again before
                    ' its OURNBR can be changed.
                    Rs4.Requery()
                    Rs4.Index = "NBR"
                    Rs4.Seek(MNBR)
                    If Rs4.EOF = False Then
                        Rs4.Fields("OURNBR").Value = MON
                        Rs4.Update()
                    End If
                Else
                    PiName = "WRONG"
                    PiNbr = MNBR
                End If
            Else
                PiName = "SAME"
                PiNbr = MNBR
            End If
            ' PiNbr is MNBR in the "SAME" and "WRONG" cases and the other row's NBR in the
            ' "HAVEOTHER" case. For example, if row A has OURNBR X and MON is Y, held by row B,
            ' then B is updated here and copied into A by the loop below.
            Rs4.Requery()
            Rs4.Index = "NBR"
            Rs4.Seek(PiNbr)
            If Rs4.EOF = False Then
                ' Nulls are replaced before the arithmetic and comparisons below, so PIQ + MQ and
                ' the price tests see 0 instead of null. Each replaced field is saved immediately.
                For w As Integer = 0 To Rs4.Fields.Count - 1
                    If IsDBNull(Rs4.Fields(w).Value) Then
                        If Rs4.Fields(w).Type = 202 Then
                            Rs4.Fields(w).Value = ""
                        Else
                            Rs4.Fields(w).Value = 0
                        End If
                        Rs4.Update()
                    End If
                Next
                ' Descriptions are overwritten only when TODES is "Y". Otherwise the row keeps its
                ' existing text, and only PINBR (when PIN is not blank) and UNIT follow the order.
                If TODES = "Y" Then
                    Rs4.Fields("PINBR").Value = PIN
                    Rs4.Fields("BRAND").Value = MBND
                    Rs4.Fields("MODELA").Value = MDLA
                    Rs4.Fields("MODELB").Value = MDLB
                    Rs4.Fields("YEA").Value = MYE
                    Rs4.Fields("UNIT").Value = MU
                    Rs4.Fields("MEA").Value = MMEA
                    Rs4.Fields("DES1").Value = MDS1
                    Rs4.Fields("DES2").Value = MDS2
                    Rs4.Fields("DES3").Value = MDS3
                    Rs4.Fields("DES4").Value = MDS4
                    Rs4.Fields("DES5").Value = MDS5
                    Rs4.Fields("DES6").Value = MDS6
                    Rs4.Fields("DES7").Value = MDS7
                    Rs4.Fields("DES8").Value = MDS8
                    Rs4.Fields("DES9").Value = MDS9
                    Rs4.Fields("DES10").Value = MDS10
                    Rs4.Fields("DESP1").Value = MDP1
                    Rs4.Fields("DESP2").Value = MDP2
                    Rs4.Fields("DESP3").Value = MDP3
                    Rs4.Fields("DESP4").Value = MDP4
                    Rs4.Fields("DESP5").Value = MDP5
                    Rs4.Fields("DESP6").Value = MDP6
                    Rs4.Fields("DESP7").Value = MDP7
                    Rs4.Fields("DESP8").Value = MDP8
                    Rs4.Fields("DESP9").Value = MDP9
                    Rs4.Fields("DESP10").Value = MDP10
                End If
                ' Quantity accumulates: a PIQ of 100 with MQ of 25 gives 125.
                Rs4.Fields("PIQ").Value = Rs4.Fields("PIQ").Value + MQ
                If Trim(PIN) <> "" Then Rs4.Fields("PINBR").Value = PIN
                Rs4.Fields("UNIT").Value = MU
                ' A zero MUP leaves every price untouched. Otherwise P always takes MUP, H keeps
                ' the largest value and L the smallest non-zero one. With HUP 12 and LUP 8, an MUP
                ' of 10 changes only P, while an MUP of 15 raises HUP to 15. Because nulls were
                ' already turned into 0, a row with no low price takes MUP as its LUP.
                If MUP <> 0 Then
                    Rs4.Fields("PUP").Value = MUP
                    Rs4.Fields("PQRAT").Value = MRATE
                    Rs4.Fields("PCRY").Value = "US$"
                    Rs4.Fields("PUDTE").Value = Today
                    If MUP > Rs4.Fields("HUP").Value Then
                        Rs4.Fields("HUP").Value = MUP
                        Rs4.Fields("HQRAT").Value = MRATE
                        Rs4.Fields("HCRY").Value = "US$"
                        Rs4.Fields("HUDTE").Value = Today
                    End If
                    If (MUP < Rs4.Fields("LUP").Value) Or _
                            (Rs4.Fields("LUP").Value = 0) Or IsDBNull(Rs4.Fields("LUP").Value) Then
                        Rs4.Fields("LUP").Value = MUP
                        Rs4.Fields("LQRAT").Value = MRATE
                        Rs4.Fields("LCRY").Value = "US$"
                        Rs4.Fields("LUDTE").Value = Today
                    End If
                End If
                ' Costs follow the same rule using MPIC, with MFA written beside whichever of the
                ' P, H or L cost changes.
                If MPIC <> 0 Then
                    Rs4.Fields("PCOST").Value = MPIC
                    Rs4.Fields("PFCTY").Value = MFA
                    Rs4.Fields("PCDTE").Value = Today
                    If MPIC > Rs4.Fields("HCOST").Value Then
                        Rs4.Fields("HCOST").Value = MPIC
                        Rs4.Fields("HFCTY").Value = MFA
                        Rs4.Fields("HCDTE").Value = Today
                    End If
                    If (MPIC < Rs4.Fields("LCOST").Value) Or _
                            (Rs4.Fields("LCOST").Value = 0) Or IsDBNull(Rs4.Fields("LCOST").Value) Then
                        Rs4.Fields("LCOST").Value = MPIC
                        Rs4.Fields("LFCTY").Value = MFA
                        Rs4.Fields("LCDTE").Value = Today
                    End If
                End If
                Rs4.Update()
                ' The updated row is read into locals before the cursor moves, so its values can
                ' be written into every row sharing its OURNBR. This includes HRAT, LRAT and PRAT,
                ' which this method never sets.
                Dim SCNTY = Rs4.Fields("OURNBR").Value
                Dim SNBR = Rs4.Fields("NBR").Value
                Dim SMBN = Rs4.Fields("BRAND").Value
                Dim SMDA = Rs4.Fields("MODELA").Value
                Dim SMDB = Rs4.Fields("MODELB").Value
                Dim SMYE = Rs4.Fields("YEA").Value
                Dim SMDS1 = Rs4.Fields("DES1").Value
                Dim SMDS2 = Rs4.Fields("DES2").Value
                Dim SMDS3 = Rs4.Fields("DES3").Value
                Dim SMDS4 = Rs4.Fields("DES4").Value
                Dim SMDS5 = Rs4.Fields("DES5").Value
                Dim SMDS6 = Rs4.Fields("DES6").Value
                Dim SMDS7 = Rs4.Fields("DES7").Value
                Dim SMDS8 = Rs4.Fields("DES8").Value
                Dim SMDS9 = Rs4.Fields("DES9").Value
                Dim SMDS10 = Rs4.Fields("DES10").Value
                Dim SMDP1 = Rs4.Fields("DESP1").Value
                Dim SMDP2 = Rs4.Fields("DESP2").Value
                Dim SMDP3 = Rs4.Fields("DESP3").Value
                Dim SMDP4 = Rs4.Fields("DESP4").Value
                Dim SMDP5 = Rs4.Fields("DESP5").Value
                Dim SMDP6 = Rs4.Fields("DESP6").Value
                Dim SMDP7 = Rs4.Fields("DESP7").Value
                Dim SMDP8 = Rs4.Fields("DESP8").Value
                Dim SMDP9 = Rs4.Fields("DESP9").Value
                Dim SMDP10 = Rs4.Fields("DESP10").Value
                Dim SPIQ = Rs4.Fields("PIQ").Value
                Dim SMU = Rs4.Fields("UNIT").Value
                Dim SHUP = Rs4.Fields("HUP").Value
                Dim SHRAT = Rs4.Fields("HRAT").Value
                Dim SHQRAT = Rs4.Fields("HQRAT").Value
                Dim SHCRY = Rs4.Fields("HCRY").Value
                Dim SHUDTE = Rs4.Fields("HUDTE").Value
                Dim SHFCTY = Rs4.Fields("HFCTY").Value
                Dim SHCOST = Rs4.Fields("HCOST").Value
                Dim SHCDTE = Rs4.Fields("HCDTE").Value
                Dim SLUP = Rs4.Fields("LUP").Value
                Dim SLRAT = Rs4.Fields("LRAT").Value
                Dim SLQRAT = Rs4.Fields("LQRAT").Value
                Dim SLCRY = Rs4.Fields("LCRY").Value
                Dim SLUDTE = Rs4.Fields("LUDTE").Value
                Dim SLFCTY = Rs4.Fields("LFCTY").Value
                Dim SLCOST = Rs4.Fields("LCOST").Value
                Dim SLCDTE = Rs4.Fields("LCDTE").Value
                Dim SPUP = Rs4.Fields("PUP").Value
                Dim SPRAT = Rs4.Fields("PRAT").Value
                Dim SPQRAT = Rs4.Fields("PQRAT").Value
                Dim SPCRY = Rs4.Fields("PCRY").Value
                Dim SPUDTE = Rs4.Fields("PUDTE").Value
                Dim SPFCTY = Rs4.Fields("PFCTY").Value
                Dim SPCOST = Rs4.Fields("PCOST").Value
                Dim SPCDTE = Rs4.Fields("PCDTE").Value
                ' Seeking SCNTY on the OURNBR index lands on the first row with that value.
                ' Matching rows are contiguous in index order, so the loop walks them with
                ' MoveNext, and the just-updated row is rewritten with its own values.
                Rs4.Requery()
                Rs4.Index = "OURNBR"
                Rs4.Seek(SCNTY)
                Do While Not Rs4.EOF
                    ' NBR, OURNBR, PINBR and MEA are not copied, so each linked row keeps its own
                    ' identity and measurement. Nulls are replaced first, as above.
                    If Rs4.Fields("OURNBR").Value = SCNTY Then
                        For w As Integer = 0 To Rs4.Fields.Count - 1
                            If IsDBNull(Rs4.Fields(w).Value) Then
                                If Rs4.Fields(w).Type = 202 Then
                                    Rs4.Fields(w).Value = ""
                                Else
                                    Rs4.Fields(w).Value = 0
                                End If
                                Rs4.Update()
                            End If
                        Next
                        Rs4.Fields("BRAND").Value = SMBN
                        Rs4.Fields("MODELA").Value = SMDA
                        Rs4.Fields("MODELB").Value = SMDB
                        Rs4.Fields("YEA").Value = SMYE
                        Rs4.Fields("DES1").Value = SMDS1
                        Rs4.Fields("DES2").Value = SMDS2
                        Rs4.Fields("DES3").Value = SMDS3
                        Rs4.Fields("DES4").Value = SMDS4
                        Rs4.Fields("DES5").Value = SMDS5
                        Rs4.Fields("DES6").Value = SMDS6
                        Rs4.Fields("DES7").Value = SMDS7
                        Rs4.Fields("DES8").Value = SMDS8
                        Rs4.Fields("DES9").Value = SMDS9
                        Rs4.Fields("DES10").Value = SMDS10
                        Rs4.Fields("DESP1").Value = SMDP1
                        Rs4.Fields("DESP2").Value = SMDP2
                        Rs4.Fields("DESP3").Value = SMDP3
                        Rs4.Fields("DESP4").Value = SMDP4
                        Rs4.Fields("DESP5").Value = SMDP5
                        Rs4.Fields("DESP6").Value = SMDP6
                        Rs4.Fields("DESP7").Value = SMDP7
                        Rs4.Fields("DESP8").Value = SMDP8
                        Rs4.Fields("DESP9").Value = SMDP9
                        Rs4.Fields("DESP10").Value = SMDP10
                        ' Quantity, prices and costs are shared too, so every linked row ends up
                        ' carrying the same accumulated PIQ.
                        Rs4.Fields("PIQ").Value = SPIQ
                        Rs4.Fields("UNIT").Value = SMU
                        Rs4.Fields("HUP").Value = SHUP
                        Rs4.Fields("HRAT").Value = SHRAT
                        Rs4.Fields("HQRAT").Value = SHQRAT
                        Rs4.Fields("HCRY").Value = SHCRY
                        Rs4.Fields("HUDTE").Value = SHUDTE
                        Rs4.Fields("HFCTY").Value = SHFCTY
                        Rs4.Fields("HCOST").Value = SHCOST
                        Rs4.Fields("HCDTE").Value = SHCDTE
                        Rs4.Fields("LUP").Value = SLUP
                        Rs4.Fields("LRAT").Value = SLRAT
                        Rs4.Fields("LQRAT").Value = SLQRAT
                        Rs4.Fields("LCRY").Value = SLCRY
                        Rs4.Fields("LUDTE").Value = SLUDTE
                        Rs4.Fields("LFCTY").Value = SLFCTY
                        Rs4.Fields("LCOST").Value = SLCOST
                        Rs4.Fields("LCDTE").Value = SLCDTE
                        Rs4.Fields("PUP").Value = SPUP
                        Rs4.Fields("PRAT").Value = SPRAT
                        Rs4.Fields("PQRAT").Value = SPQRAT
                        Rs4.Fields("PCRY").Value = SPCRY
                        Rs4.Fields("PUDTE").Value = SPUDTE
                        Rs4.Fields("PFCTY").Value = SPFCTY
                        Rs4.Fields("PCOST").Value = SPCOST
                        Rs4.Fields("PCDTE").Value = SPCDTE
                        Rs4.Update()
                        Rs4.MoveNext()
                    Else
                        ' This is the first row past the group. MoveLast followed by MoveNext puts
                        ' the cursor at EOF, which ends the loop.
                        Rs4.MoveLast()
                        Rs4.MoveNext()
                    End If
                Loop
            End If
' Reached directly after a new row is added, and by falling through once the existing-row path
' ends.
loop1:
        End If
    End Sub
End Module
