' Records one incoming line in the TABLE1 product table of a Jet database, opened once through
' ADODB and kept open in shared module state (Conn3, Rs3, RsOp3). The input comes from
' module-level variables. A missing NBR key gets a fully defaulted row that is then filled in. An
' existing row is updated instead: descriptions are overwritten, the quantity is added, and the
' high, low and current price and cost figures change only when the new figures beat them. Finally
' the saved row is read back and its values are copied onto every row that shares its OURNBR, so
' those rows match.
Imports Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Data.OleDb

Partial Module ExpOdrToHistory

    ''' <summary>
    ''' Takes no arguments and returns nothing; every input (MNBR, MON, PIN, MDS*, MDP*, MDE*, MQUP,
    ''' MPIC, MQ, MPUMK, MODDT, CaseType and others) is read from module state.
    ''' </summary>
    Public Sub PiToCstm()

        ' These locals hold the copy-source row's values between reading it and writing them onto
        ' each sibling row with the same OURNBR.
        Dim OOURNBR, TOURNBR, TONBR, TBRAND, TMODELA, TMODELB, TYEA, TU As Object
        Dim TDES1, TDES2, TDES3, TDES4, TDES5, TDES6, TDES7, TDES8, TDES9, TDES10 As Object
        Dim TDESP1, TDESP2, TDESP3, TDESP4, TDESP5, TDESP6, TDESP7, TDESP8, TDESP9, TDESP10 As Object
        Dim TDESE1, TDESE2, TDESE3, TDESE4, TDESE5, TDESE6, TDESE7, TDESE8, TDESE9, TDESE10 As Object
        Dim TPIQ As Object
        Dim THUP, THRAT, THQRAT, THCRY, THUDTE, THFCTY, THCOST, THCDTE As Object
        Dim TLUP, TLRAT, TLQRAT, TLCRY, TLUDTE, TLFCTY, TLCOST, TLCDTE As Object
        Dim TPUP, TPRAT, TPQRAT, TPCRY, TPUDTE, TPFCTY, TPCOST, TPCDTE As Object
        Dim JOEW, JNBR As String
        Dim THFCRY, TLFCRY, TPFCRY, THFRAT, TLFRAT, TPFRAT As Object

        ' TODES stays Y for this whole call, so the brand and model block in the update branch
        ' always runs; it is set back to N on the normal exit.
        TODES = "Y"

        ' Nothing is written when both the item key and the OURNBR value are blank after trimming.
        If Trim(MNBR) <> "" Or Trim(MON) <> "" Then

            ' The connection and recordset are opened only on the first call; RsOp3 = "Y" marks
            ' them open, and later calls reuse the same Rs3.
            If RsOp3 <> "Y" Then
                ExpTableStru.AdoCstmFile()
                Conn3 = New ADODB.Connection
                Rs3 = New ADODB.Recordset
                ' Mdb3 ends with its own semicolon, so appending the password key below still
                ' gives a well-formed connection string.
                Mdb3 = OCstmDir & MCSTM & ".MDB;"
                SqlString3 = "TABLE1"
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek is used throughout, and with ADO it needs a server-side cursor and an Index
                ' set on the recordset before each call.
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                Rs3.Index = "NBR"
                SqlString3 = "TABLE1"
                Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp3 = "Y"
            End If
            ' Requery refreshes the rows from the table before each Seek, and the index name is
            ' set again every time before seeking.
            Rs3.Requery()
            Rs3.Index = "NBR"
            ' adSeekFirstEQ lands on the first row whose NBR equals MNBR, or leaves the recordset
            ' at EOF when there is none.
            Rs3.Seek(MNBR, SeekEnum.adSeekFirstEQ)

            ' Insert branch: no row with this NBR exists yet.
            If Rs3.EOF Then

                ' The new row is saved first with every field defaulted: fields of type code 202
                ' get an empty string and all others get zero, so no column is left null. The
                ' cursor stays on that row for the assignments that follow.
                Rs3.AddNew()
                For J As Integer = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(J).Type = 202 Then
                        Rs3.Fields(J).Value = ""
                    Else
                        Rs3.Fields(J).Value = 0
                    End If
                Next J
                ' After this first save, the key and data fields are set on the same row and saved
                ' again further down.
                Rs3.Update()

                ' NBR itself is written here, after the defaulted row was saved, so the row takes
                ' its key from MNBR.
                Rs3.Fields("NBR").Value = MNBR
                Rs3.Fields("OURNBR").Value = MON
                Rs3.Fields("PINBR").Value = PIN

                Rs3.Fields("BRAND").Value = MBND
                Rs3.Fields("MODELA").Value = MDLA
                Rs3.Fields("MODELB").Value = MDLB
                Rs3.Fields("YEA").Value = MYE
                Rs3.Fields("UNIT").Value = MU
                Rs3.Fields("MEA").Value = MMEA
                Rs3.Fields("DES1").Value = MDS1
                Rs3.Fields("DES2").Value = MDS2
                Rs3.Fields("DES3").Value = MDS3
                Rs3.Fields("DES4").Value = MDS4
                Rs3.Fields("DES5").Value = MDS5
                Rs3.Fields("DES6").Value = MDS6
                Rs3.Fields("DES7").Value = MDS7
                Rs3.Fields("DES8").Value = MDS8
                Rs3.Fields("DES9").Value = MDS9
                Rs3.Fields("DES10").Value = MDS10

                ' The primary description lines fall back to the plain DES lines when MDP1 is
                ' blank. For example, an empty MDP1 with MDS1 = "BOLT" stores "BOLT" in both DES1
                ' and DESP1.
                If Trim(MDP1) <> "" Then
                    Rs3.Fields("DESP1").Value = MDP1
                    Rs3.Fields("DESP2").Value = MDP2
                    Rs3.Fields("DESP3").Value = MDP3
                    Rs3.Fields("DESP4").Value = MDP4
                    Rs3.Fields("DESP5").Value = MDP5
                    Rs3.Fields("DESP6").Value = MDP6
                    Rs3.Fields("DESP7").Value = MDP7
                    Rs3.Fields("DESP8").Value = MDP8
                    Rs3.Fields("DESP9").Value = MDP9
                    Rs3.Fields("DESP10").Value = MDP10
                Else
                    Rs3.Fields("DESP1").Value = MDS1
                    Rs3.Fields("DESP2").Value = MDS2
                    Rs3.Fields("DESP3").Value = MDS3
                    Rs3.Fields("DESP4").Value = MDS4
                    Rs3.Fields("DESP5").Value = MDS5
                    Rs3.Fields("DESP6").Value = MDS6
                    Rs3.Fields("DESP7").Value = MDS7
                    Rs3.Fields("DESP8").Value = MDS8
                    Rs3.Fields("DESP9").Value = MDS9
                    Rs3.Fields("DESP10").Value = MDS10
                End If

                ' When MDE1 is blank, DESE takes what DESP received above.
                If Trim(MDE1) <> "" Then
                    Rs3.Fields("DESE1").Value = MDE1
                    Rs3.Fields("DESE2").Value = MDE2
                    Rs3.Fields("DESE3").Value = MDE3
                    Rs3.Fields("DESE4").Value = MDE4
                    Rs3.Fields("DESE5").Value = MDE5
                    Rs3.Fields("DESE6").Value = MDE6
                    Rs3.Fields("DESE7").Value = MDE7
                    Rs3.Fields("DESE8").Value = MDE8
                    Rs3.Fields("DESE9").Value = MDE9
                    Rs3.Fields("DESE10").Value = MDE10
                Else
                    Rs3.Fields("DESE1").Value = Rs3.Fields("DESP1").Value
                    Rs3.Fields("DESE2").Value = Rs3.Fields("DESP2").Value
                    Rs3.Fields("DESE3").Value = Rs3.Fields("DESP3").Value
                    Rs3.Fields("DESE4").Value = Rs3.Fields("DESP4").Value
                    Rs3.Fields("DESE5").Value = Rs3.Fields("DESP5").Value
                    Rs3.Fields("DESE6").Value = Rs3.Fields("DESP6").Value
                    Rs3.Fields("DESE7").Value = Rs3.Fields("DESP7").Value
                    Rs3.Fields("DESE8").Value = Rs3.Fields("DESP8").Value
                    Rs3.Fields("DESE9").Value = Rs3.Fields("DESP9").Value
                    Rs3.Fields("DESE10").Value = Rs3.Fields("DESP10").Value
                End If

                ' A brand-new row has only one price observation, so the high (H), low (L) and
                ' current (P) price sets all start from the same MQUP, MQRAT and MQDLR, dated
                ' today.
                Rs3.Fields("HUP").Value = MQUP
                Rs3.Fields("HQRAT").Value = MQRAT
                Rs3.Fields("HCRY").Value = MQDLR
                Rs3.Fields("HUDTE").Value = Today
                'New record for FOB
                Rs3.Fields("LUP").Value = MQUP
                Rs3.Fields("LQRAT").Value = MQRAT
                Rs3.Fields("LCRY").Value = MQDLR
                Rs3.Fields("LUDTE").Value = Today
                'Current Record
                Rs3.Fields("PUP").Value = MQUP
                Rs3.Fields("PQRAT").Value = MQRAT
                Rs3.Fields("PCRY").Value = MQDLR
                Rs3.Fields("PUDTE").Value = Today

                ' The cost side works the same way: high, low and current cost all start at MPIC
                ' from factory MFA, dated today.
                Rs3.Fields("HFCTY").Value = MFA
                Rs3.Fields("HCOST").Value = MPIC
                Rs3.Fields("HCDTE").Value = Today
                'New record for FOB
                Rs3.Fields("LFCTY").Value = MFA
                Rs3.Fields("LCOST").Value = MPIC
                Rs3.Fields("LCDTE").Value = Today
                'Current Record
                Rs3.Fields("PFCTY").Value = MFA
                Rs3.Fields("PCOST").Value = MPIC
                Rs3.Fields("PCDTE").Value = Today

                ' PIQ starts at this line's quantity; later updates add to it.
                Rs3.Fields("PIQ").Value = MQ

                ' The O group is filled only when MPUMK is "P". It is stamped with MODDT rather
                ' than today and records PINO as ODRNBR.
                If MPUMK = "P" Then
                    Rs3.Fields("OUP").Value = MQUP
                    Rs3.Fields("OQRAT").Value = MQRAT
                    Rs3.Fields("OCRY").Value = MQDLR
                    Rs3.Fields("OUDTE").Value = MODDT
                    Rs3.Fields("OFCTY").Value = MFA
                    Rs3.Fields("OCOST").Value = MPIC
                    Rs3.Fields("OCDTE").Value = MODDT
                    Rs3.Fields("ODRNBR").Value = PINO
                End If

                ' Which extra code fields a new row gets depends on CaseType: RT sets both barcode
                ' and NCM, ELLEVAN only NCM, SOIKON only barcode. Any other case type leaves the
                ' zero-fill defaults.
                If CaseType = "RT" Then
                    Rs3.Fields("BARCODENBR").Value = MBARCODENB
                    Rs3.Fields("NCMNBR").Value = MNCMNBR
                End If


                If CaseType = "ELLEVAN" Then
                    Rs3.Fields("NCMNBR").Value = MNCMNBR
                End If

                If CaseType = "SOIKON" Then
                    Rs3.Fields("BARCODENBR").Value = MBARCODENB
                End If

                ' These fields are written without regard to case type. The factory currency and
                ' rate for all three cost sets come from PiQtMfaDlr and PiQtMfaRate.
                Rs3.Fields("SPMARKCSTM").Value = SPMRK43

                Rs3.Fields("HFCRY").Value = PiQtMfaDlr
                Rs3.Fields("LFCRY").Value = PiQtMfaDlr
                Rs3.Fields("PFCRY").Value = PiQtMfaDlr

                Rs3.Fields("HFRAT").Value = PiQtMfaRate
                Rs3.Fields("LFRAT").Value = PiQtMfaRate
                Rs3.Fields("PFRAT").Value = PiQtMfaRate

                ' Second save of the inserted row; this insert branch then ends without the OURNBR
                ' propagation done for existing rows.
                Rs3.Update()

            Else

                ' Update branch. JOEW records which OURNBR case was found, and JNBR chooses which
                ' row receives the new data below.
                OOURNBR = Rs3.Fields("OURNBR").Value
                ' The OURNBR on the found row differs from MON, so the code looks for another row
                ' that already carries MON.
                If Trim(Rs3.Fields("OURNBR").Value) <> Trim(MON) Then
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    Rs3.Seek(MON, SeekEnum.adSeekFirstEQ)
                    If Not Rs3.EOF Then
                        ' Another row already uses MON. That row's NBR becomes JNBR, and the row
                        ' for MNBR is given OURNBR = MON so it joins that group.
                        JOEW = "HAVEOTHER"
                        JNBR = Rs3.Fields("NBR").Value
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        ' Moving to the OURNBR index lost the position, so the MNBR row is located
                        ' again before its OURNBR is changed.
                        Rs3.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            Rs3.Fields("OURNBR").Value = MON
                            Rs3.Update()
                        End If
                    Else
                        ' No row uses MON yet. The MNBR row stays the target and receives OURNBR =
                        ' MON in the main update below.
                        JOEW = "WRONG"
                        JNBR = MNBR
                    End If
                Else
                    ' OURNBR already matches MON, so the MNBR row is updated directly.
                    JOEW = "SAME"
                    JNBR = MNBR
                End If
                ' JNBR is sought again after the refresh, since the earlier Seeks may have moved
                ' the cursor or changed the index.
                Rs3.Requery()
                Rs3.Index = "NBR"
                Rs3.Seek(JNBR, SeekEnum.adSeekFirstEQ)

                If Not Rs3.EOF Then

                    ' Any null field is replaced by an empty string (type code 202) or zero,
                    ' saving after each one. This happens before the comparisons and the PIQ sum
                    ' below read the row, since they cannot use DBNull.
                    For J As Integer = 0 To Rs3.Fields.Count - 1
                        If IsDBNull(Rs3.Fields(J).Value) Then
                            If Rs3.Fields(J).Type = 202 Then
                                Rs3.Fields(J).Value = ""
                            Else
                                Rs3.Fields(J).Value = 0
                            End If
                            Rs3.Update()
                        End If
                    Next J

                    If TODES = "Y" Then
                        Rs3.Fields("BRAND").Value = MBND
                        Rs3.Fields("MODELA").Value = MDLA
                        Rs3.Fields("MODELB").Value = MDLB
                        Rs3.Fields("YEA").Value = MYE
                        Rs3.Fields("UNIT").Value = MU
                        Rs3.Fields("MEA").Value = MMEA
                    End If
                    ' Unlike the insert branch, there is no fallback here: DES, DESP and DESE are
                    ' overwritten with the incoming MDS, MDP and MDE values even when those are
                    ' blank.
                    Rs3.Fields("DES1").Value = MDS1
                    Rs3.Fields("DES2").Value = MDS2
                    Rs3.Fields("DES3").Value = MDS3
                    Rs3.Fields("DES4").Value = MDS4
                    Rs3.Fields("DES5").Value = MDS5
                    Rs3.Fields("DES6").Value = MDS6
                    Rs3.Fields("DES7").Value = MDS7
                    Rs3.Fields("DES8").Value = MDS8
                    Rs3.Fields("DES9").Value = MDS9
                    Rs3.Fields("DES10").Value = MDS10
                    Rs3.Fields("DESP1").Value = MDP1
                    Rs3.Fields("DESP2").Value = MDP2
                    Rs3.Fields("DESP3").Value = MDP3
                    Rs3.Fields("DESP4").Value = MDP4
                    Rs3.Fields("DESP5").Value = MDP5
                    Rs3.Fields("DESP6").Value = MDP6
                    Rs3.Fields("DESP7").Value = MDP7
                    Rs3.Fields("DESP8").Value = MDP8
                    Rs3.Fields("DESP9").Value = MDP9
                    Rs3.Fields("DESP10").Value = MDP10
                    Rs3.Fields("DESE1").Value = MDE1
                    Rs3.Fields("DESE2").Value = MDE2
                    Rs3.Fields("DESE3").Value = MDE3
                    Rs3.Fields("DESE4").Value = MDE4
                    Rs3.Fields("DESE5").Value = MDE5
                    Rs3.Fields("DESE6").Value = MDE6
                    Rs3.Fields("DESE7").Value = MDE7
                    Rs3.Fields("DESE8").Value = MDE8
                    Rs3.Fields("DESE9").Value = MDE9
                    Rs3.Fields("DESE10").Value = MDE10
                    Rs3.Fields("OURNBR").Value = MON
                    ' Quantity accumulates. For example, a stored PIQ of 100 plus MQ of 25 saves
                    ' 125, and that total is later copied to every row in the OURNBR group.
                    Rs3.Fields("PIQ").Value = Rs3.Fields("PIQ").Value + MQ
                    ' PINBR is replaced only by a non-blank PIN, so an existing value is kept when
                    ' none is supplied.
                    If Trim(PIN) <> "" Then
                        Rs3.Fields("PINBR").Value = PIN
                    End If
                    Rs3.Fields("UNIT").Value = MU

                    ' A zero MQUP leaves every price set untouched. Otherwise the current set
                    ' always takes the new price, while the high and low sets change only when it
                    ' beats them.
                    If MQUP <> 0 Then
                        'Current Record
                        Rs3.Fields("PUP").Value = MQUP
                        Rs3.Fields("PQRAT").Value = MQRAT
                        Rs3.Fields("PCRY").Value = MQDLR
                        Rs3.Fields("PUDTE").Value = Today

                        ' Example: stored HUP 12 and LUP 8. A new MQUP of 10 becomes the current
                        ' price only; 15 also replaces the high set; 6 also replaces the low set.
                        If MQUP > Rs3.Fields("HUP").Value Then
                            'Current Record
                            Rs3.Fields("HUP").Value = MQUP
                            Rs3.Fields("HQRAT").Value = MQRAT
                            Rs3.Fields("HCRY").Value = MQDLR
                            Rs3.Fields("HUDTE").Value = Today
                        End If

                        ' A stored low of zero counts as no low yet, so the first non-zero price
                        ' always fills the low set.
                        If MQUP < Rs3.Fields("LUP").Value Or Rs3.Fields("LUP").Value = 0 Or (IsDBNull(Rs3.Fields("LUP").Value))

                            Rs3.Fields("LUP").Value = MQUP
                            Rs3.Fields("LQRAT").Value = MQRAT
                            Rs3.Fields("LCRY").Value = MQDLR
                            Rs3.Fields("LUDTE").Value = Today
                        End If
                    End If

                    ' Cost follows the same pattern as price, keyed on MPIC. Each updated cost set
                    ' also takes the factory, date, factory currency and rate.
                    If MPIC <> 0 Then
                        'Current Record
                        Rs3.Fields("PCOST").Value = MPIC
                        Rs3.Fields("PFCTY").Value = MFA
                        Rs3.Fields("PCDTE").Value = Today
                        Rs3.Fields("PFCRY").Value = PiQtMfaDlr
                        Rs3.Fields("PFRAT").Value = PiQtMfaRate

                        ' Only a strictly higher cost replaces the high set. An equal cost leaves
                        ' the earlier factory and date in place.
                        If MPIC > Rs3.Fields("HCOST").Value Then
                            'Current Record
                            Rs3.Fields("HCOST").Value = MPIC
                            Rs3.Fields("HFCTY").Value = MFA
                            Rs3.Fields("HCDTE").Value = Today
                            Rs3.Fields("HFCRY").Value = PiQtMfaDlr
                            Rs3.Fields("HFRAT").Value = PiQtMfaRate
                        End If

                        ' As with price, a zero LCOST is treated as empty and is replaced by any
                        ' non-zero MPIC.
                        If MPIC < Rs3.Fields("LCOST").Value Or Rs3.Fields("LCOST").Value = 0 Or (IsDBNull(Rs3.Fields("LCOST").Value)) Then

                            Rs3.Fields("LCOST").Value = MPIC
                            Rs3.Fields("LFCTY").Value = MFA
                            Rs3.Fields("LCDTE").Value = Today
                            Rs3.Fields("LFCRY").Value = PiQtMfaDlr
                            Rs3.Fields("LFRAT").Value = PiQtMfaRate
                        End If

                    End If


                    ' When MPUMK is "P", the O group is replaced only by a later order. MODDT must
                    ' differ from the date literal tested here and be after the stored OUDTE; an
                    ' equal or older OUDTE keeps its values.
                    If MPUMK = "P" Then
                        If MODDT <> #12/30/1899# Then
                            If Rs3.Fields("OUDTE").Value < CDate(MODDT) Then
                                Rs3.Fields("OUP").Value = MQUP
                                Rs3.Fields("OQRAT").Value = MQRAT
                                Rs3.Fields("OCRY").Value = MQDLR
                                Rs3.Fields("OUDTE").Value = MODDT
                                Rs3.Fields("OFCTY").Value = MFA
                                Rs3.Fields("OCOST").Value = MPIC
                                Rs3.Fields("OCDTE").Value = MODDT
                                Rs3.Fields("ODRNBR").Value = PINO
                            End If
                        Else
                        End If
                    End If

                    ' In VB, comparing a string to Nothing is also true for an empty string, so
                    ' both a missing and a blank barcode or NCM value store "".
                    If MBARCODENB = Nothing Then
                        Rs3.Fields("BARCODENBR").Value = ""
                    Else
                        Rs3.Fields("BARCODENBR").Value = MBARCODENB
                    End If

                    If MNCMNBR = Nothing Then
                        Rs3.Fields("NCMNBR").Value = ""
                    Else
                        Rs3.Fields("NCMNBR").Value = MNCMNBR
                    End If

                    ' A blank SPMRK43 clears the stored mark. A non-blank one is written only when
                    ' the stored value is not null, and a null stored value is set to "" instead.
                    If SPMRK43 = Nothing Then
                        Rs3.Fields("SPMARKCSTM").Value = ""
                    Else
                        If IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            Rs3.Fields("SPMARKCSTM").Value = ""
                        Else
                            Rs3.Fields("SPMARKCSTM").Value = SPMRK43
                        End If
                    End If

                    ' The target row is saved here, and the rest of the method copies its saved
                    ' state onto its OURNBR group.
                    Rs3.Update()


                    ' The copy source is the record just updated, read again after the save
                    ' above. Its brand, models, year, descriptions, quantity, unit and high, low
                    ' and current figures are copied to every record that shares its OURNBR.
                    Rs3.Requery()
                    ' The JNBR row is read back from the table so the copy source reflects exactly
                    ' what was saved.
                    Rs3.Index = "NBR"
                    Rs3.Seek(JNBR, SeekEnum.adSeekFirstEQ)

                    If Not Rs3.EOF Then

                        ' Nulls are cleared again before reading, so the values copied to siblings
                        ' are blanks or zeros rather than DBNull.
                        For J As Integer = 0 To Rs3.Fields.Count - 1
                            If IsDBNull(Rs3.Fields(J).Value) Then
                                If Rs3.Fields(J).Type = 202 Then
                                    Rs3.Fields(J).Value = ""
                                Else
                                    Rs3.Fields(J).Value = 0
                                End If
                                Rs3.Update()
                            End If
                        Next J

                        ' TOURNBR is the group key used to find the sibling rows. TONBR is only
                        ' read here.
                        TOURNBR = Rs3.Fields("OURNBR").Value
                        TONBR = Rs3.Fields("NBR").Value

                        TBRAND = Rs3.Fields("BRAND").Value
                        TMODELA = Rs3.Fields("MODELA").Value
                        TMODELB = Rs3.Fields("MODELB").Value
                        TYEA = Rs3.Fields("YEA").Value

                        TDES1 = Rs3.Fields("DES1").Value
                        TDES2 = Rs3.Fields("DES2").Value
                        TDES3 = Rs3.Fields("DES3").Value
                        TDES4 = Rs3.Fields("DES4").Value
                        TDES5 = Rs3.Fields("DES5").Value
                        TDES6 = Rs3.Fields("DES6").Value
                        TDES7 = Rs3.Fields("DES7").Value
                        TDES8 = Rs3.Fields("DES8").Value
                        TDES9 = Rs3.Fields("DES9").Value
                        TDES10 = Rs3.Fields("DES10").Value

                        TDESP1 = Rs3.Fields("DESP1").Value
                        TDESP2 = Rs3.Fields("DESP2").Value
                        TDESP3 = Rs3.Fields("DESP3").Value
                        TDESP4 = Rs3.Fields("DESP4").Value
                        TDESP5 = Rs3.Fields("DESP5").Value
                        TDESP6 = Rs3.Fields("DESP6").Value
                        TDESP7 = Rs3.Fields("DESP7").Value
                        TDESP8 = Rs3.Fields("DESP8").Value
                        TDESP9 = Rs3.Fields("DESP9").Value
                        TDESP10 = Rs3.Fields("DESP10").Value

                        TDESE1 = Rs3.Fields("DESE1").Value
                        TDESE2 = Rs3.Fields("DESE2").Value
                        TDESE3 = Rs3.Fields("DESE3").Value
                        TDESE4 = Rs3.Fields("DESE4").Value
                        TDESE5 = Rs3.Fields("DESE5").Value
                        TDESE6 = Rs3.Fields("DESE6").Value
                        TDESE7 = Rs3.Fields("DESE7").Value
                        TDESE8 = Rs3.Fields("DESE8").Value
                        TDESE9 = Rs3.Fields("DESE9").Value
                        TDESE10 = Rs3.Fields("DESE10").Value

                        TPIQ = Rs3.Fields("PIQ").Value
                        TU = Rs3.Fields("UNIT").Value
                        'This Record
                        THUP = Rs3.Fields("HUP").Value
                        THRAT = Rs3.Fields("HRAT").Value
                        THQRAT = Rs3.Fields("HQRAT").Value
                        THCRY = Rs3.Fields("HCRY").Value
                        THUDTE = Rs3.Fields("HUDTE").Value
                        THFCTY = Rs3.Fields("HFCTY").Value
                        THCOST = Rs3.Fields("HCOST").Value
                        THCDTE = Rs3.Fields("HCDTE").Value
                        'New record for FOB
                        TLUP = Rs3.Fields("LUP").Value
                        TLRAT = Rs3.Fields("LRAT").Value
                        TLQRAT = Rs3.Fields("LQRAT").Value
                        TLCRY = Rs3.Fields("LCRY").Value
                        TLUDTE = Rs3.Fields("LUDTE").Value
                        TLFCTY = Rs3.Fields("LFCTY").Value
                        TLCOST = Rs3.Fields("LCOST").Value
                        TLCDTE = Rs3.Fields("LCDTE").Value
                        'Current Record
                        TPUP = Rs3.Fields("PUP").Value
                        TPRAT = Rs3.Fields("PRAT").Value
                        TPQRAT = Rs3.Fields("PQRAT").Value
                        TPCRY = Rs3.Fields("PCRY").Value
                        TPUDTE = Rs3.Fields("PUDTE").Value
                        TPFCTY = Rs3.Fields("PFCTY").Value
                        TPCOST = Rs3.Fields("PCOST").Value
                        TPCDTE = Rs3.Fields("PCDTE").Value

                        ' Barcode and NCM are carried to siblings only for the RT, SOIKON and
                        ' ELLEVAN case types. For other types the M-prefixed holders are blanked
                        ' and the sibling fields are left alone.
                        If CaseType = "RT" Or CaseType = "SOIKON" Or CaseType = "ELLEVAN" Then
                            If Not (IsDBNull(Rs3.Fields("BARCODENBR").Value)) Then
                                MTBARCODENB = Rs3.Fields("BARCODENBR").Value
                            Else
                                MTBARCODENB = ""
                            End If

                            If Not (IsDBNull(Rs3.Fields("NCMNBR").Value)) Then
                                MTNCMNBR = Rs3.Fields("NCMNBR").Value
                            Else
                                MTNCMNBR = ""
                            End If
                        Else
                            MTBARCODENB = ""
                            MTNCMNBR = ""
                        End If

                        ' The mark is normalised so that a null or Nothing value becomes "" before
                        ' it is written to the siblings.
                        If Not (IsDBNull(Rs3.Fields("SPMARKCSTM").Value)) Then
                            MTSPMRK43 = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            MTSPMRK43 = ""
                        End If

                        If MTSPMRK43 = Nothing Then
                            MTSPMRK43 = ""
                        End If

                        THFCRY = Rs3.Fields("HFCRY").Value
                        TLFCRY = Rs3.Fields("LFCRY").Value
                        TPFCRY = Rs3.Fields("PFCRY").Value

                        THFRAT = Rs3.Fields("HFRAT").Value
                        TLFRAT = Rs3.Fields("LFRAT").Value
                        TPFRAT = Rs3.Fields("PFRAT").Value

                        ' The group is walked through the OURNBR index. Seek lands on the first
                        ' matching row, and equal keys sit next to each other in index order.
                        Rs3.Requery()
                        Rs3.Index = "OURNBR"
                        Rs3.Seek(TOURNBR, SeekEnum.adSeekFirstEQ)
                        ' The loop includes the copy-source row itself, which is rewritten with
                        ' its own values.
                        Do While Not Rs3.EOF
                            ' The first row with a different OURNBR ends the group. MoveLast
                            ' followed by MoveNext then puts the cursor at EOF, which stops the
                            ' loop.
                            If Rs3.Fields("OURNBR").Value = TOURNBR Then


                                For J As Integer = 0 To Rs3.Fields.Count - 1
                                    If IsDBNull(Rs3.Fields(J).Value) Then
                                        If Rs3.Fields(J).Type = 202 Then
                                            Rs3.Fields(J).Value = ""
                                        Else
                                            Rs3.Fields(J).Value = 0
                                        End If
                                        Rs3.Update()
                                    End If
                                Next J

                                ' Each sibling first has its nulls cleared, then gets brand,
                                ' models, year, every description line, quantity, unit and all H,
                                ' L and P figures from the source. Sibling values are overwritten,
                                ' not compared.
                                Rs3.Fields("BRAND").Value = TBRAND
                                Rs3.Fields("MODELA").Value = TMODELA
                                Rs3.Fields("MODELB").Value = TMODELB
                                Rs3.Fields("YEA").Value = TYEA

                                Rs3.Fields("DES1").Value = TDES1
                                Rs3.Fields("DES2").Value = TDES2
                                Rs3.Fields("DES3").Value = TDES3
                                Rs3.Fields("DES4").Value = TDES4
                                Rs3.Fields("DES5").Value = TDES5
                                Rs3.Fields("DES6").Value = TDES6
                                Rs3.Fields("DES7").Value = TDES7
                                Rs3.Fields("DES8").Value = TDES8
                                Rs3.Fields("DES9").Value = TDES9
                                Rs3.Fields("DES10").Value = TDES10

                                Rs3.Fields("DESP1").Value = TDESP1
                                Rs3.Fields("DESP2").Value = TDESP2
                                Rs3.Fields("DESP3").Value = TDESP3
                                Rs3.Fields("DESP4").Value = TDESP4
                                Rs3.Fields("DESP5").Value = TDESP5
                                Rs3.Fields("DESP6").Value = TDESP6
                                Rs3.Fields("DESP7").Value = TDESP7
                                Rs3.Fields("DESP8").Value = TDESP8
                                Rs3.Fields("DESP9").Value = TDESP9
                                Rs3.Fields("DESP10").Value = TDESP10

                                Rs3.Fields("DESE1").Value = TDESE1
                                Rs3.Fields("DESE2").Value = TDESE2
                                Rs3.Fields("DESE3").Value = TDESE3
                                Rs3.Fields("DESE4").Value = TDESE4
                                Rs3.Fields("DESE5").Value = TDESE5
                                Rs3.Fields("DESE6").Value = TDESE6
                                Rs3.Fields("DESE7").Value = TDESE7
                                Rs3.Fields("DESE8").Value = TDESE8
                                Rs3.Fields("DESE9").Value = TDESE9
                                Rs3.Fields("DESE10").Value = TDESE10

                                Rs3.Fields("PIQ").Value = TPIQ
                                Rs3.Fields("UNIT").Value = TU

                                Rs3.Fields("HUP").Value = THUP
                                Rs3.Fields("HRAT").Value = THRAT
                                Rs3.Fields("HQRAT").Value = THQRAT
                                Rs3.Fields("HCRY").Value = THCRY
                                Rs3.Fields("HUDTE").Value = THUDTE
                                Rs3.Fields("HFCTY").Value = THFCTY
                                Rs3.Fields("HCOST").Value = THCOST
                                Rs3.Fields("HCDTE").Value = THCDTE

                                Rs3.Fields("LUP").Value = TLUP
                                Rs3.Fields("LRAT").Value = TLRAT
                                Rs3.Fields("LQRAT").Value = TLQRAT
                                Rs3.Fields("LCRY").Value = TLCRY
                                Rs3.Fields("LUDTE").Value = TLUDTE
                                Rs3.Fields("LFCTY").Value = TLFCTY
                                Rs3.Fields("LCOST").Value = TLCOST
                                Rs3.Fields("LCDTE").Value = TLCDTE

                                Rs3.Fields("PUP").Value = TPUP
                                Rs3.Fields("PRAT").Value = TPRAT
                                Rs3.Fields("PQRAT").Value = TPQRAT
                                Rs3.Fields("PCRY").Value = TPCRY
                                Rs3.Fields("PUDTE").Value = TPUDTE
                                Rs3.Fields("PFCTY").Value = TPFCTY
                                Rs3.Fields("PCOST").Value = TPCOST
                                Rs3.Fields("PCDTE").Value = TPCDTE

                                ' This repeats the case-type test used when reading, so barcode
                                ' and NCM are written only when they were captured.
                                If CaseType = "RT" Or CaseType = "SOIKON" Or CaseType = "ELLEVAN" Then

                                    Rs3.Fields("BARCODENBR").Value = MTBARCODENB

                                    Rs3.Fields("NCMNBR").Value = MTNCMNBR

                                End If
                                Rs3.Fields("SPMARKCSTM").Value = MTSPMRK43

                                Rs3.Fields("HFCRY").Value = THFCRY
                                Rs3.Fields("LFCRY").Value = TLFCRY
                                Rs3.Fields("PFCRY").Value = TPFCRY
                                Rs3.Fields("HFRAT").Value = THFRAT
                                Rs3.Fields("LFRAT").Value = TLFRAT
                                Rs3.Fields("PFRAT").Value = TPFRAT

                                ' Each sibling is saved before the cursor moves on, so a failure
                                ' partway through leaves the earlier rows already updated.
                                Rs3.Update()

                                Rs3.MoveNext()
                            Else
                                Rs3.MoveLast()
                                Rs3.MoveNext()
                            End If
                        Loop

                    End If

                End If
            End If
        End If

        ' Resetting TODES to N happens only on this normal exit.
        TODES = "N"
    End Sub


End Module
