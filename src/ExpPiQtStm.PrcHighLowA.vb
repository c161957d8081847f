' Brings one item's stored data onto this form in a fixed order. A master lookup in RsAuto sets
' MDBCHKON first. The customer file Rs3 is then reconciled against it and shown in the Panel4
' boxes Text40 to Text420, with the factory tables Rs5 and Rs8 adding currency, measure and
' packing data. The country file Rs4 follows, filling Text421 to Text441, before the dispatch at
' PCOUNT00. Shared variables such as MQUP, MPIC, MMEA, MFA, OMFA and OPFT carry values from one
' stage to the next, so each stage depends on the earlier ones having set or cleared them. The
' MAUT, GoVer, CaseType and tutor-status settings decide which stages run and which routine is
' called at the end.
Imports PELNEREX.ProSinMdl01
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads price history and item data for the item in TxtNbr0 from the customer file Rs3 and the
    ''' country file Rs4. TxtNbr1 and TxtNbr2 serve as fallback keys. Both files are forced to agree
    ''' with the OURNBR held in the master file RsAuto. The method then fills the description and
    ''' factory fields, computes the margin OPFT, and hands over to PrcHighLowB and then to
    ''' LodQtTextAdd, LOdrQtNbrAdd, WorkSheetItemFind or PrcHiLowShow. It is not read-only: nulls
    ''' are replaced in the tables as rows are read, and rows whose OURNBR disagrees with the master
    ''' are rewritten or reset.
    ''' </summary>
    Public Sub PrcHighLowA()
        ' Reset on every call so that a DONTDO left by an earlier item cannot reach the HKS branch
        ' at the end.
        DoNotDo = ""
        ControlHide()

        ' FNBR starts as the trimmed TxtNbr3 text. It keeps that value only when a factory code
        ' exists but the factory table has no row for the item. Otherwise it is replaced by
        ' FCTYNBR or cleared, and at the end it is shown in Text13.
        FNBR = Trim(TxtNbr3.Text)
        ' Requery comes before each Seek so that rows written since the recordset was opened are
        ' visible, including the updates this method makes. Index has to be set before Seek.
        ' Option 1 is adSeekFirstEQ, which goes to the first row equal to the key and leaves the
        ' recordset at EOF when no row matches.
        Rs1.Requery()
        Rs1.Index = "NBR"
        ' The key is passed exactly as typed, without the Trim that every other TxtNbr0 seek in
        ' this method applies. The ITMREC shown in the warning is the record number of the
        ' matching Rs1 row.
        Rs1.Seek(TxtNbr0.Text, 1)
        If Not Rs1.EOF Then
            ' Warning only: the user is told that this number matches the Rs1 record shown and is
            ' asked to note it. Processing continues either way.
            MsgBox("此編號 " & TxtNbr0.Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆編號相同 !! 請做記錄 ")
        End If
        RsOp5 = "N"

        OpenFalist()

        RsAuto.Requery()
        RsAuto.Index = "NBR"
        ' MDBCHKON is the master OURNBR. The lookup tries NBR = TxtNbr0, then OURNBR = TxtNbr1,
        ' then OURNBR = TxtNbr0, and gives "" when none of them matches. Both synchronisation
        ' steps below compare against it.
        RsAuto.Seek(Trim(TxtNbr0.Text), 1)
        If Not RsAuto.EOF Then
            ' MDBCHKON is trimmed because it is later compared with trimmed OURNBR values from
            ' both files. No null cleanup runs on RsAuto rows here, so the OURNBR of the matched
            ' master row is passed to Trim as read.
            MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
        Else
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text), 1)
            If Not RsAuto.EOF Then
                MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
            Else
                ' The recordset was requeried and switched to OURNBR just above, so this last
                ' attempt changes only the key, from TxtNbr1 to TxtNbr0.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text), 1)
                If Not RsAuto.EOF Then
                    MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
                Else
                    MDBCHKON = ""
                End If
            End If
        End If

        Rs3.Requery()
        Rs3.Index = "NBR"
        ' The customer-file row is found by NBR = TxtNbr0, then OURNBR = TxtNbr1, then PINBR =
        ' TxtNbr2 if that box is not blank. ChkNbr keeps the row's NBR so the row can be found
        ' again, and CSDO records whether one was found.
        Rs3.Seek(Trim(TxtNbr0.Text), 1)
        If Not Rs3.EOF Then
            ' ChkNbr is a shared variable that the country-file lookup later overwrites. The
            ' customer row's key is therefore only valid until that lookup starts. CSTMON holds
            ' this row's own OURNBR and is used only in the mismatch message.
            ChkNbr = Trim(Rs3.Fields("NBR").Value)
            CSTMON = Trim(Rs3.Fields("OURNBR").Value)
            CSDO = "Y"
        Else
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text), 1)
            If Not Rs3.EOF Then
                ChkNbr = Trim(Rs3.Fields("NBR").Value)
                CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                CSDO = "Y"
            Else
                ' The PINBR fallback is tried only when TxtNbr2 has text. With a blank box the
                ' search ends here as a miss.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text), 1)
                    If Not Rs3.EOF Then
                        ChkNbr = Trim(Rs3.Fields("NBR").Value)
                        CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                        CSDO = "Y"
                    Else
                        ' With CSDO "N", the whole customer block is skipped and the branch at its
                        ' end clears the boxes and shared variables.
                        ChkNbr = ""
                        CSTMON = ""
                        CSDO = "N"
                    End If
                Else
                    ChkNbr = ""
                    CSTMON = ""
                    CSDO = "N"
                End If
            End If
        End If

        ' Loop counter declared As Object. It holds the integer field position used to index
        ' Fields in the cleanup loops of this branch.
        Dim TmpSystemBlank1 As Object
        If CSDO = "Y" Then
            ' Seeks again by ChkNbr under index NBR, because the searches above may have left Rs3
            ' on another index or row.
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr), 1)
            ' When this second seek misses, the Else at the end of this block clears the screen
            ' values. No table is written in that case.
            If Not Rs3.EOF Then
                ' Replaces each null field of the found row with "" when the column is adVarWChar
                ' (ADO type 202), and with 0 for a column of any other type. Each change is saved
                ' at once with Update, so the cleanup reaches the table and is not limited to this
                ' screen. The OURNBR comparison below and the Trim calls on this row depend on it,
                ' because Trim on a null field value throws.
                For TmpSystemBlank1 = 0 To Rs3.Fields.Count - 1
                    If IsDBNull(Rs3.Fields(TmpSystemBlank1).Value) Then
                        If Rs3.Fields(TmpSystemBlank1).Type = 202 Then
                            Rs3.Fields(TmpSystemBlank1).Value = ""
                        Else
                            Rs3.Fields(TmpSystemBlank1).Value = 0
                        End If
                        Rs3.Update()
                    End If
                Next
                ' The master file wins. When the customer row's OURNBR differs from MDBCHKON, the
                ' history is taken from the customer row that already carries MDBCHKON, if there
                ' is one. If there is none, the mismatched row is adopted: its OURNBR is
                ' overwritten and its history wiped. MDBCHKON is "" when the master has no match,
                ' so then any customer row with a nonblank OURNBR takes this path.
                If Trim(Rs3.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' The message shows both numbers and tells the user that the master file
                    ' governs and that this record must be cleared and merged again. MsgBox is
                    ' modal, so nothing below runs until the user dismisses it.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' From here on, Rs3 sits on the row that carries the master number, not on
                    ' ChkNbr's row. Every value shown in this branch comes from that row, while
                    ' the write-back further down goes to ChkNbr's row.
                    Rs3.Seek(MDBCHKON, 1)
                    If Not Rs3.EOF Then
                        For TmpSystemBlank1 = 0 To Rs3.Fields.Count - 1
                            If IsDBNull(Rs3.Fields(TmpSystemBlank1).Value) Then
                                ' adVarWChar is the named constant for 202, so this test matches
                                ' the one in the first cleanup loop.
                                If Rs3.Fields(TmpSystemBlank1).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs3.Fields(TmpSystemBlank1).Value = ""
                                Else
                                    Rs3.Fields(TmpSystemBlank1).Value = 0
                                End If
                                Rs3.Update()
                            End If
                        Next
                        PIN = Rs3.Fields("PINBR").Value
                        If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                            ' The 21 history boxes run in three groups of seven: H in Text40 to
                            ' Text46, L in Text47 to Text413 and P in Text414 to Text420. The
                            ' write-back below reads them in this same order.
                            Text40.Text = Rs3.Fields("HCRY").Value
                        Else
                            Text40.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                            ' "####0.0000" always shows four decimals: HUP 12.5 becomes "12.5000",
                            ' which CDbl later turns back into 12.5.
                            Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            ' Zero rather than "" because Text41 goes through CDbl when the row is
                            ' rewritten below, and CDbl("") throws. The other amount and date
                            ' boxes in this block make the same choice.
                            Text41.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                            ' Date fields are copied into the box without formatting and written
                            ' back as the same text.
                            Text42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            Text42.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                            ' Rates always keep four decimals: HQRAT 7.85 shows as "7.8500".
                            Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                            ' Factory codes are shown as stored, with no Trim, and written back as
                            ' text.
                            Text44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            Text44.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                            ' Only the number is shown, so 12.5 becomes "12.500"; the box is
                            ' read back through CDbl below.
                            Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text45.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                            Text46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            Text46.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                            ' The L group uses the same null and zero handling as the H group:
                            ' text fields get "", numbers and dates get 0.
                            Text47.Text = Rs3.Fields("LCRY").Value
                        Else
                            Text47.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                            ' LUP uses the same four-decimal format as HUP, so LUP 3 shows as
                            ' "3.0000".
                            Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                            Text49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            Text49.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                            Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text410.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                            Text411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            Text411.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                            Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text412.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                            Text413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            Text413.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                            ' The P group is the one the later steps use. PUP, PCOST and PFCTY are
                            ' read again below to fill MQUP, MPIC and MFA.
                            Text414.Text = Rs3.Fields("PCRY").Value
                        Else
                            Text414.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                            Text416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            Text416.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                            Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                            Text418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            Text418.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text419.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                            Text420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            Text420.Text = 0
                        End If

                        '20210720
                        If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            ' Text443 is filled from SPMARKCSTM but is not among the fields
                            ' written back below, so this branch does not save edits to it.
                            Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            Text443.Text = ""
                        End If

                        ' OUP and ODRNBR are read without a null check. This is possible because
                        ' the cleanup loop has just run on this master-number row.
                        MMOUP = Rs3.Fields("OUP").Value
                        LastOdrNo = Rs3.Fields("ODRNBR").Value

                        '20200601
                        If CaseType = "RT" Then
                            ' For RT, the NCMNBR value fills both Text141 and Text225, and
                            ' BARCODENBR goes to Text142.
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3.Fields("NCMNBR").Value
                            End If

                            If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                                Text142.Text = ""
                            Else
                                Text142.Text = Rs3.Fields("BARCODENBR").Value
                            End If

                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3.Fields("NCMNBR").Value
                            End If
                        End If

                        '20230215 新增 PaloNo. Agency No.
                        '2022隔年拆出來記錄 PaloNo. Agency No.
                        If CaseType = "SOIKON" Then
                            ' For SOIKON, Text141 and Text142 are loaded from NCMNBR and
                            ' BARCODENBR exactly as for RT.
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3.Fields("NCMNBR").Value
                            End If
                            If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                                Text142.Text = ""
                            Else
                                Text142.Text = Rs3.Fields("BARCODENBR").Value
                            End If
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = ""
                            End If
                        End If

                        If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                            ' PIN is trimmed here, replacing the untrimmed PINBR taken at the
                            ' start of this branch.
                            PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            PIN = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                            ' DESP1 to DESP10 go to MDP1 to MDP10 and are shown at the end in
                            ' Text130 to Text139.
                            MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                            MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            MDP2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                            MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            MDP3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                            MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            MDP4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                            MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            MDP5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                            MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            MDP6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                            MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            MDP7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                            MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            MDP8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                            MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                            MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            MDP10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                            ' DESE1 to DESE10 fill MDE1 to MDE10, which end up in Text210 to
                            ' Text219.
                            MDE1 = Trim(Rs3.Fields("DESE1").Value)
                        Else
                            MDE1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                            MDE2 = Trim(Rs3.Fields("DESE2").Value)
                        Else
                            MDE2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                            MDE3 = Trim(Rs3.Fields("DESE3").Value)
                        Else
                            MDE3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                            MDE4 = Trim(Rs3.Fields("DESE4").Value)
                        Else
                            MDE4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                            MDE5 = Trim(Rs3.Fields("DESE5").Value)
                        Else
                            MDE5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                            MDE6 = Trim(Rs3.Fields("DESE6").Value)
                        Else
                            MDE6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                            MDE7 = Trim(Rs3.Fields("DESE7").Value)
                        Else
                            MDE7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                            MDE8 = Trim(Rs3.Fields("DESE8").Value)
                        Else
                            MDE8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                            MDE9 = Trim(Rs3.Fields("DESE9").Value)
                        Else
                            MDE9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                            MDE10 = Trim(Rs3.Fields("DESE10").Value)
                        Else
                            MDE10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            ' DES1 to DES10 fill MDS1 to MDS10, which end up in Text120 to
                            ' Text129.
                            MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            MDS5 = ""
                        End If


                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            MDS10 = ""
                        End If

                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            ' Not the same format as Text415: "####0.0###" drops trailing zeros.
                            ' PUP 12.5 gives MQUP "12.5" while Text415 shows "12.5000". MQUP is
                            ' later tested as a number, so only its value matters.
                            MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            ' OPUP keeps the raw numeric price next to the formatted MQUP, and 0
                            ' when there is no price.
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            MQUP = ""
                            OPUP = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            ' "#####0.0##" keeps one to three decimals: PCOST 12.3456 gives
                            ' "12.346", and 12.5 gives "12.5".
                            MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            ' OPIC keeps the raw cost and MPIC its formatted text. When PCOST is
                            ' zero, OPIC is 0 and MPIC is "".
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            MPIC = ""
                            OPIC = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ' CSPI belongs to ExpOdrToHistory, not to this form, so the value set
                            ' here is visible there. A blank or whitespace PPINO is stored as "".
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            ' In this branch MFA and OMFA hold the trimmed code. The matching-row
                            ' branch below stores PFCTY as read.
                            MFA = Trim(Rs3.Fields("PFCTY").Value)
                            OMFA = Trim(Rs3.Fields("PFCTY").Value)

                            Rs5.Requery()
                            Rs5.Index = "CODE"
                            ' Rs5 is searched under index CODE by the factory code. When no row
                            ' matches, NowFaDlr and NowFaMea keep whatever they held before this
                            ' call.
                            Rs5.Seek(Trim(MFA), 1)
                            If Not Rs5.EOF Then
                                ' Same null cleanup for the Rs5 row, but here only adVarChar (ADO
                                ' type 200) columns get "". A column of any other type, adVarWChar
                                ' included, gets 0. CSTDLR and CFTCBM are trimmed right after, so
                                ' they must be non-null by then.
                                For TmpSystemBlank1 = 0 To Rs5.Fields.Count - 1
                                    If IsDBNull(Rs5.Fields(TmpSystemBlank1).Value) Then
                                        If Rs5.Fields(TmpSystemBlank1).Type = 200 Then
                                            Rs5.Fields(TmpSystemBlank1).Value = ""
                                        Else
                                            Rs5.Fields(TmpSystemBlank1).Value = 0
                                        End If
                                        Rs5.Update()
                                    End If
                                Next
                                ' NowFaDlr falls back to LocUseDolr when the Rs5 row has a blank
                                ' CSTDLR. The factory table's PCRY, and after it the factory
                                ' table's CSTDLR, can still override it below.
                                If Trim(Rs5.Fields("CSTDLR").Value) <> "" Then
                                    ' NowFaDlr takes the CSTDLR text as stored, without Trim, even
                                    ' though the test above trims it.
                                    NowFaDlr = Rs5.Fields("CSTDLR").Value
                                Else
                                    NowFaDlr = LocUseDolr
                                End If
                                If Trim(Rs5.Fields("CFTCBM").Value) <> "" Then
                                    NowFaMea = Rs5.Fields("CFTCBM").Value
                                Else
                                    ' When the Rs5 row has no CFTCBM, NowFaMea defaults to "2" if
                                    ' Version is "CN" and to "1" otherwise.
                                    If Version = "CN" Then
                                        NowFaMea = "2"
                                    Else
                                        NowFaMea = "1"
                                    End If
                                End If
                            End If

                            ' ConnFctyTbl has to run before Rs8 is used. Rs8 and Conn8 are closed
                            ' again right after the factory reads.
                            ConnFctyTbl()
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            ' The factory table row is found by the item number in TxtNbr0, not by
                            ' the factory code MFA.
                            Rs8.Seek(Trim(TxtNbr0.Text), 1)
                            If Not Rs8.EOF Then
                                Dim TmpSystemBlank2 As Object
                                For TmpSystemBlank2 = 0 To Rs8.Fields.Count - 1
                                    ' Same null cleanup as for Rs3: adVarWChar columns get "" and
                                    ' every other column gets 0, each saved with Update.
                                    If IsDBNull(Rs8.Fields(TmpSystemBlank2).Value) Then
                                        If Rs8.Fields(TmpSystemBlank2).Type = 202 Then
                                            Rs8.Fields(TmpSystemBlank2).Value = ""
                                        Else
                                            Rs8.Fields(TmpSystemBlank2).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next

                                If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                    ' After the cleanup loop FCTYNBR is no longer null, so FNBR
                                    ' normally takes the factory table's number.
                                    FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    FNBR = TxtNbr3.Text
                                End If
                                If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                    ' NOWPRC keeps one to three decimals: 45.6789 gives "45.679",
                                    ' and 45 gives "45.0".
                                    MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    MC = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                    ' With FRTCAC "2", MEA shows up to five decimals, otherwise up
                                    ' to four. MEA 0.012345 gives "0.01235" and "0.0123"
                                    ' respectively.
                                    If FRTCAC = "2" Then
                                        MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    MMEA = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ' "#####" rounds to a whole number with no padding: QNTY 24
                                    ' gives "24", and 24.6 gives "25".
                                    MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    MPQ = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                    ' "##0.00" always shows two decimals: 1.5 gives "1.50".
                                    MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    MCFT = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                    ' Net and gross weights use "##0.00": 3.456 gives "3.46".
                                    MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    MNW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                    MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    MGW = ""
                                End If
                                ' Precedence for NowFaDlr is the factory row's PCRY, then its
                                ' CSTDLR, then the value set from Rs5 above. When neither Rs5 nor
                                ' Rs8 has a row, NowFaDlr keeps what it held before this call.
                                If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                    ' PCRY and CSTDLR are tested after Trim but stored as read.
                                    NowFaDlr = Rs8.Fields("PCRY").Value
                                Else
                                    If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                        NowFaDlr = Rs8.Fields("CSTDLR").Value
                                    End If
                                End If
                            End If

                            ' Rs8 and Conn8 are closed right after use and RsOp8 is set to "N" to
                            ' match. Every later use goes through ConnFctyTbl again first.
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"

                            ' Blank MPIC and MQUP become 0 so the test below can compare them as
                            ' numbers. When either one is 0 the margin is set to 0 and no formula
                            ' runs.
                            If Trim(MPIC) = "" Then
                                OPFT = 0
                                MPIC = 0
                            End If
                            If Trim(MQUP) = "" Then
                                MQUP = 0
                            End If
                            If Trim(MMEA) = "" Then
                                MMEA = 0
                            End If
                            ' MPIC and MQUP may hold formatted text such as "12.346" or the 0 set
                            ' above. The comparison with 0 converts them. MQRAT, MINS, MFRT and
                            ' MCAC are not set in this method and are used as they stand when it
                            ' runs.
                            If MPIC <> 0 And MQUP <> 0 Then
                                If Trim(MMEA) = "" Then
                                    MMEA = 0
                                End If
                                ' Margin in percent, with MCAC choosing the formula. In every
                                ' formula the cost is MPIC / MQRAT, so MQRAT has to be nonzero
                                ' when this runs. MFRT * MMEA is a per-measure charge times the
                                ' measure, and MINS is a fraction applied to the price. The
                                ' examples below use MQUP 12.6 (12 for "1"), MINS 0.05, MFRT 10,
                                ' MMEA 0.1, MPIC 300 and MQRAT 30, which give a cost of 10 and a
                                ' charge of 1.
                                If MCAC = "1" Then
                                    ' With MCAC "1" the margin is price over cost only. MQUP 12
                                    ' and cost 10 give (12 - 10) * 100 / 10 = 20.
                                    OPFT = ((MQUP - (MPIC / MQRAT)) * 100) / (MPIC / MQRAT)
                                Else
                                    If MCAC = "2" Then
                                        ' With MCAC "2" the MINS share is taken off the price,
                                        ' then the charge and the cost are subtracted, and the
                                        ' result is divided by cost. 12.6 / 1.05 = 12, and (12 - 1
                                        ' - 10) * 100 / 10 = 10.
                                        OPFT = (((MQUP / (1 + MINS)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100) / (MPIC / MQRAT)
                                    Else
                                        If MCAC = "3" Then
                                            ' With MCAC "3" the numerator is the same as for "2",
                                            ' but the divisor is cost plus charge: 100 / 11, about
                                            ' 9.09.
                                            OPFT = (((MQUP / (1 + MINS)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100) / ((MPIC / MQRAT) + MFRT * MMEA)
                                        Else
                                            ' Any other MCAC gives the margin on the price. 12.6 *
                                            ' 0.95 = 11.97, less 11 is 0.97, and 0.97 / 12.6 * 100
                                            ' is about 7.70.
                                            OPFT = ((MQUP * (1 - MINS)) - ((MPIC / MQRAT) + (MFRT * MMEA))) / MQUP * 100
                                        End If
                                    End If
                                End If
                            Else
                                OPFT = 0
                            End If
                        Else
                            ' Without a factory code, the factory values are cleared and OPFT is
                            ' 0. MQUP and MPIC keep the values set just above.
                            OMFA = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                        End If

                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        ' Writes the history just shown back to this item's own row (ChkNbr) under
                        ' index NBR, setting OURNBR to the master number. Amounts go through CDbl, which
                        ' throws on text that is not a number, so each box read here has to hold
                        ' one.
                        Rs3.Seek(ChkNbr)
                        If Not Rs3.EOF Then
                            ' After this write, ChkNbr's row and the master-number row both carry
                            ' MDBCHKON in OURNBR.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = Text40.Text
                            ' Each numeric box is converted on its own. A box that holds "" or
                            ' stray text makes CDbl throw before Update, so no field of the row is
                            ' saved.
                            Rs3.Fields("HUP").Value = CDbl(Text41.Text)
                            Rs3.Fields("HUDTE").Value = Text42.Text
                            Rs3.Fields("HQRAT").Value = CDbl(Text43.Text)
                            Rs3.Fields("HFCTY").Value = Text44.Text
                            Rs3.Fields("HCOST").Value = CDbl(Text45.Text)
                            Rs3.Fields("HCDTE").Value = Text46.Text
                            Rs3.Fields("LCRY").Value = Text47.Text
                            Rs3.Fields("LUP").Value = CDbl(Text48.Text)
                            Rs3.Fields("LUDTE").Value = Text49.Text
                            Rs3.Fields("LQRAT").Value = CDbl(Text410.Text)
                            Rs3.Fields("LFCTY").Value = Text411.Text
                            Rs3.Fields("LCOST").Value = CDbl(Text412.Text)
                            Rs3.Fields("LCDTE").Value = Text413.Text
                            Rs3.Fields("PCRY").Value = Text414.Text
                            Rs3.Fields("PUP").Value = CDbl(Text415.Text)
                            Rs3.Fields("PUDTE").Value = Text416.Text
                            Rs3.Fields("PQRAT").Value = CDbl(Text417.Text)
                            Rs3.Fields("PFCTY").Value = Text418.Text
                            Rs3.Fields("PCOST").Value = CDbl(Text419.Text)
                            Rs3.Fields("PCDTE").Value = Text420.Text
                            ' A single Update saves all 22 assignments together.
                            Rs3.Update()
                        End If
                    Else
                        ' No customer row carries the master number, so the row found under ChkNbr
                        ' is adopted. Its OURNBR becomes MDBCHKON and all 21 history fields are
                        ' reset, text fields to "" and the rest to 0. The screen and the working
                        ' variables are then cleared to match. The three history groups each have
                        ' 7 fields (currency, price, price date, rate, factory, cost, cost date),
                        ' 3 times 7 giving 21, the same count as the boxes Text40 to Text420.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr)
                        If Not Rs3.EOF Then
                            ' The adopted row keeps every field outside OURNBR and the 21 history
                            ' fields, such as its descriptions and PINBR.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = ""
                            Rs3.Fields("HUP").Value = 0
                            Rs3.Fields("HUDTE").Value = 0
                            Rs3.Fields("HQRAT").Value = 0
                            Rs3.Fields("HFCTY").Value = ""
                            Rs3.Fields("HCOST").Value = 0
                            Rs3.Fields("HCDTE").Value = 0
                            Rs3.Fields("LCRY").Value = ""
                            Rs3.Fields("LUP").Value = 0
                            Rs3.Fields("LUDTE").Value = 0
                            Rs3.Fields("LQRAT").Value = 0
                            Rs3.Fields("LFCTY").Value = ""
                            Rs3.Fields("LCOST").Value = 0
                            Rs3.Fields("LCDTE").Value = 0
                            Rs3.Fields("PCRY").Value = ""
                            Rs3.Fields("PUP").Value = 0
                            Rs3.Fields("PUDTE").Value = 0
                            Rs3.Fields("PQRAT").Value = 0
                            Rs3.Fields("PFCTY").Value = ""
                            Rs3.Fields("PCOST").Value = 0
                            Rs3.Fields("PCDTE").Value = 0
                            Rs3.Update()

                            Dim TmpSystemBlankL As Object
                            For TmpSystemBlankL = 0 To 20
                                ' Panel4.Controls("Text4" & n) with n from 0 to 20 names Text40 to
                                ' Text420, the 21 customer history boxes. With n from 21 to 41 it
                                ' names the country boxes Text421 to Text441. The lookup is by
                                ' name: if one of these boxes is renamed, the indexer returns
                                ' Nothing and setting .Text throws.
                                Panel4.Controls("Text4" & TmpSystemBlankL).Text = ""
                            Next
                            ' Only Text141 is cleared for RT. For SOIKON, Text141, Text142 and
                            ' Text225 keep their earlier contents in this branch.
                            If CaseType = "RT" Then
                                Text141.Text = ""
                            End If
                            Text143.Text = ""
                            OMFA = ""
                            PIN = ""
                            MDP1 = ""
                            MDP2 = ""
                            MDP3 = ""
                            MDP4 = ""
                            MDP5 = ""
                            MDP6 = ""
                            MDP7 = ""
                            MDP8 = ""
                            MDP9 = ""
                            MDE1 = ""
                            MDE2 = ""
                            MDE3 = ""
                            MDE4 = ""
                            MDE5 = ""
                            MDE6 = ""
                            MDE7 = ""
                            MDE8 = ""
                            MDE9 = ""
                            MDE10 = ""
                            MDP10 = ""
                            MDS1 = ""
                            MDS2 = ""
                            MDS3 = ""
                            MDS4 = ""
                            MDS5 = ""
                            MDS6 = ""
                            MDS7 = ""
                            MDS8 = ""
                            MDS9 = ""
                            MDS10 = ""

                            ' MPIC and MQUP become "" rather than 0, so IsNumeric fails at the
                            ' end: OLDUP becomes 0 and Text110 takes MPFT.
                            MPIC = ""
                            MQUP = ""
                            OPUP = 0
                            OPIC = 0

                            ExpOdrToHistory.CSPI = ""

                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0

                            ' MMOUP and LastOdrNo are cleared with the rest, so the previous
                            ' item's last-order data is not carried over.
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ' The reseek by ChkNbr found nothing, so the same screen and variable
                            ' clearing runs without writing to the table.
                            Dim TmpSystemBlankL As Object
                            For TmpSystemBlankL = 0 To 20
                                Panel4.Controls("Text4" & TmpSystemBlankL).Text = ""
                            Next
                            If CaseType = "RT" Then
                                Text141.Text = ""
                            End If
                            Text143.Text = ""
                            OMFA = ""
                            PIN = ""
                            MDP1 = ""
                            MDP2 = ""
                            MDP3 = ""
                            MDP4 = ""
                            MDP5 = ""
                            MDP6 = ""
                            MDP7 = ""
                            MDP8 = ""
                            MDP9 = ""
                            MDP10 = ""
                            MDE1 = ""
                            MDE2 = ""
                            MDE3 = ""
                            MDE4 = ""
                            MDE5 = ""
                            MDE6 = ""
                            MDE7 = ""
                            MDE8 = ""
                            MDE9 = ""
                            MDE10 = ""
                            MDS1 = ""
                            MDS2 = ""
                            MDS3 = ""
                            MDS4 = ""
                            MDS5 = ""
                            MDS6 = ""
                            MDS7 = ""
                            MDS8 = ""
                            MDS9 = ""
                            MDS10 = ""
                            MPIC = ""
                            MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            ExpOdrToHistory.CSPI = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        End If
                    End If
                Else
                    If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                        ' The customer row already agrees with the master. Its values are shown
                        ' and used directly, and nothing is written back.
                        Text40.Text = Rs3.Fields("HCRY").Value
                    Else
                        Text40.Text = ""
                    End If
                    ' In VB, And evaluates both operands, so the <> 0 test runs even when the
                    ' field is null. These reads work only because the cleanup loop above has
                    ' already run on this same row.
                    If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                        Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                    Else
                        ' Unlike the mismatch branch, zero amounts show as "" here, because no
                        ' CDbl read-back follows in this branch.
                        Text41.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                        Text42.Text = Rs3.Fields("HUDTE").Value
                    Else
                        Text42.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                        Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                    Else
                        Text43.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                        Text44.Text = Rs3.Fields("HFCTY").Value
                    Else
                        Text44.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                        ' The cost is shown with the HFCRY text appended, so HCOST 12.5 shows as
                        ' "12.500" followed by that text. The box is not numeric in this branch.
                        Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000") & Rs3.Fields("HFCRY").Value
                    Else
                        Text45.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                        Text46.Text = Rs3.Fields("HCDTE").Value
                    Else
                        Text46.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                        Text47.Text = Rs3.Fields("LCRY").Value
                    Else
                        Text47.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                        Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                    Else
                        Text48.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                        Text49.Text = Rs3.Fields("LUDTE").Value
                    Else
                        Text49.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                        Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                    Else
                        Text410.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                        Text411.Text = Rs3.Fields("LFCTY").Value
                    Else
                        Text411.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                        ' LCOST and PCOST are shown the same way, with LFCRY and PFCRY appended.
                        Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000") & Rs3.Fields("LFCRY").Value
                    Else
                        Text412.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                        Text413.Text = Rs3.Fields("LCDTE").Value
                    Else
                        Text413.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                        Text414.Text = Rs3.Fields("PCRY").Value
                    Else
                        Text414.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                        Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                    Else
                        Text415.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                        Text416.Text = Rs3.Fields("PUDTE").Value
                    Else
                        Text416.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                        Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                    Else
                        Text417.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                        Text418.Text = Rs3.Fields("PFCTY").Value
                    Else
                        Text418.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                        Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000") & Rs3.Fields("PFCRY").Value
                    Else
                        Text419.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                        Text420.Text = Rs3.Fields("PCDTE").Value
                    Else
                        Text420.Text = ""
                    End If

                    '20210720
                    If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                        ' SPMARKCSTM fills Text443 here as well, so both customer branches show
                        ' it.
                        Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                    Else
                        Text443.Text = ""
                    End If

                    ' Read without a null check; the cleanup loop above has already replaced the
                    ' nulls in this row.
                    MMOUP = Rs3.Fields("OUP").Value
                    ' LastOdrNo takes ODRNBR from this matching row.
                    LastOdrNo = Rs3.Fields("ODRNBR").Value

                    '20200601
                    If CaseType = "RT" Then
                        ' For RT, NCMNBR fills both Text141 and Text225, as in the mismatch
                        ' branch.
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3.Fields("NCMNBR").Value
                        End If

                        If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                            Text142.Text = ""
                        Else
                            Text142.Text = Rs3.Fields("BARCODENBR").Value
                        End If

                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3.Fields("NCMNBR").Value
                        End If
                    End If

                    '20230215 新增 PaloNo. Agency No.
                    '2022隔年拆出來記錄 PaloNo. Agency No.
                    If CaseType = "SOIKON" Then
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3.Fields("NCMNBR").Value
                        End If
                        If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                            Text142.Text = ""
                        Else
                            Text142.Text = Rs3.Fields("BARCODENBR").Value
                        End If
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = ""
                        End If
                    End If

                    ' From here to the margin step this branch repeats the mismatch branch's
                    ' reads, but against the matching row itself.
                    If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                        PIN = Trim(Rs3.Fields("PINBR").Value)
                    Else
                        PIN = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                        MDP1 = Trim(Rs3.Fields("DESP1").Value)
                    Else
                        MDP1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                        MDP2 = Trim(Rs3.Fields("DESP2").Value)
                    Else
                        MDP2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                        MDP3 = Trim(Rs3.Fields("DESP3").Value)
                    Else
                        MDP3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                        MDP4 = Trim(Rs3.Fields("DESP4").Value)
                    Else
                        MDP4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                        MDP5 = Trim(Rs3.Fields("DESP5").Value)
                    Else
                        MDP5 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                        MDP6 = Trim(Rs3.Fields("DESP6").Value)
                    Else
                        MDP6 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                        MDP7 = Trim(Rs3.Fields("DESP7").Value)
                    Else
                        MDP7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                        MDP8 = Trim(Rs3.Fields("DESP8").Value)
                    Else
                        MDP8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                        MDP9 = Trim(Rs3.Fields("DESP9").Value)
                    Else
                        MDP9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                        MDP10 = Trim(Rs3.Fields("DESP10").Value)
                    Else
                        MDP10 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                        MDE1 = Trim(Rs3.Fields("DESE1").Value)
                    Else
                        MDE1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                        MDE2 = Trim(Rs3.Fields("DESE2").Value)
                    Else
                        MDE2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                        MDE3 = Trim(Rs3.Fields("DESE3").Value)
                    Else
                        MDE3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                        MDE4 = Trim(Rs3.Fields("DESE4").Value)
                    Else
                        MDE4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                        MDE5 = Trim(Rs3.Fields("DESE5").Value)
                    Else
                        MDE5 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                        MDE6 = Trim(Rs3.Fields("DESE6").Value)
                    Else
                        MDE6 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                        MDE7 = Trim(Rs3.Fields("DESE7").Value)
                    Else
                        MDE7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                        MDE8 = Trim(Rs3.Fields("DESE8").Value)
                    Else
                        MDE8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                        MDE9 = Trim(Rs3.Fields("DESE9").Value)
                    Else
                        MDE9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                        MDE10 = Trim(Rs3.Fields("DESE10").Value)
                    Else
                        MDE10 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                        MDS1 = Trim(Rs3.Fields("DES1").Value)
                    Else
                        MDS1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                        MDS2 = Trim(Rs3.Fields("DES2").Value)
                    Else
                        MDS2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                        MDS3 = Trim(Rs3.Fields("DES3").Value)
                    Else
                        MDS3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                        MDS4 = Trim(Rs3.Fields("DES4").Value)
                    Else
                        MDS4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                        MDS5 = Trim(Rs3.Fields("DES5").Value)
                    Else
                        MDS5 = ""
                    End If

                    If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                        MDS6 = Trim(Rs3.Fields("DES6").Value)
                    Else
                        MDS6 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                        MDS7 = Trim(Rs3.Fields("DES7").Value)
                    Else
                        MDS7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                        MDS8 = Trim(Rs3.Fields("DES8").Value)
                    Else
                        MDS8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                        MDS9 = Trim(Rs3.Fields("DES9").Value)
                    Else
                        MDS9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                        MDS10 = Trim(Rs3.Fields("DES10").Value)
                    Else
                        MDS10 = ""
                    End If

                    If CaseType = "LAUREL" Then
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            MDS10 = ""
                        End If
                    End If

                    ' MQUP and MPIC use the same trailing-zero-dropping formats as in the mismatch
                    ' branch.
                    If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                        MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                        OPUP = Rs3.Fields("PUP").Value
                    Else
                        MQUP = ""
                        OPUP = 0
                    End If
                    If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                        MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                        OPIC = Rs3.Fields("PCOST").Value
                    Else
                        MPIC = ""
                        OPIC = 0
                    End If
                    ' Both sides of the And are evaluated, so the Trim here relies on the null
                    ' cleanup having run on this row.
                    If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                        ' CSPI on ExpOdrToHistory is set from this row's PPINO.
                        ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                    Else
                        ExpOdrToHistory.CSPI = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                        ' MFA and OMFA keep PFCTY untrimmed in this branch. The Rs5 seek trims
                        ' MFA, and OMFA later becomes MFA again.
                        MFA = Rs3.Fields("PFCTY").Value
                        OMFA = Rs3.Fields("PFCTY").Value

                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(Trim(MFA), 1)
                        If Not Rs5.EOF Then
                            Dim TmpSystemBlank3 As Object
                            For TmpSystemBlank3 = 0 To Rs5.Fields.Count - 1
                                If IsDBNull(Rs5.Fields(TmpSystemBlank3).Value) Then
                                    If Rs5.Fields(TmpSystemBlank3).Type = 200 Then
                                        Rs5.Fields(TmpSystemBlank3).Value = ""
                                    Else
                                        Rs5.Fields(TmpSystemBlank3).Value = 0
                                    End If
                                    Rs5.Update()
                                End If
                            Next

                            ' Same Rs5 fallback as in the mismatch branch: LocUseDolr when CSTDLR
                            ' is blank, and "2" or "1" for NowFaMea depending on Version.
                            If Trim(Rs5.Fields("CSTDLR").Value) <> "" Then
                                NowFaDlr = Rs5.Fields("CSTDLR").Value
                            Else
                                NowFaDlr = LocUseDolr
                            End If
                            If Trim(Rs5.Fields("CFTCBM").Value) <> "" Then
                                NowFaMea = Rs5.Fields("CFTCBM").Value
                            Else
                                If Version = "CN" Then
                                    NowFaMea = "2"
                                Else
                                    NowFaMea = "1"
                                End If
                            End If
                        End If

                        ' The factory table is reopened for this branch. The close below depends
                        ' on GoVer.
                        ConnFctyTbl()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text), 1)
                        If Not Rs8.EOF Then
                            Dim TmpSystemBlank4 As Object
                            For TmpSystemBlank4 = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(TmpSystemBlank4).Value) Then
                                    If Rs8.Fields(TmpSystemBlank4).Type = 202 Then
                                        Rs8.Fields(TmpSystemBlank4).Value = ""
                                    Else
                                        Rs8.Fields(TmpSystemBlank4).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next

                            ' The Rs8 reads here give FNBR, MC, MMEA, MPQ, MCFT, MNW, MGW and
                            ' NowFaDlr the same formats as in the mismatch branch.
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                FNBR = Rs8.Fields("FCTYNBR").Value
                            Else
                                FNBR = TxtNbr3.Text
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                            Else
                                MC = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                If FRTCAC = "2" Then
                                    MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                Else
                                    MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                End If
                            Else
                                MMEA = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                            Else
                                MPQ = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                            Else
                                MCFT = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                            Else
                                MNW = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                            Else
                                MGW = ""
                            End If
                            ' NowFaDlr precedence is the same: PCRY, then CSTDLR, then the value
                            ' from Rs5.
                            If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                NowFaDlr = Rs8.Fields("PCRY").Value
                            Else
                                If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("CSTDLR").Value
                                End If
                            End If
                        End If

                        ' For GoVer "LOCAL" or "AZURE" only Rs8 is closed and Conn8 stays open. In
                        ' every other mode both are closed. The mismatch path above closes both in
                        ' every mode.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If

                        ' Blank price or cost becomes 0 before the margin test, as in the mismatch
                        ' path.
                        If Trim(MPIC) = "" Then
                            OPFT = 0
                            MPIC = 0
                        End If
                        If Trim(MQUP) = "" Then
                            MQUP = 0
                        End If
                        ' This branch has no blank-to-0 step for MMEA before the test. When the
                        ' margin formula does not run, a blank MMEA stays "" and Text115 shows
                        ' nothing. In the mismatch branch it would show 0.
                        If MPIC <> 0 And MQUP <> 0 Then
                            If Trim(MMEA) = "" Then
                                MMEA = 0
                            End If
                            ' Same four margin formulas as in the mismatch path above. A change to
                            ' one copy has to be made in the other as well.
                            If MCAC = "1" Then
                                OPFT = ((MQUP - (MPIC / MQRAT)) * 100) / (MPIC / MQRAT)
                            Else
                                If MCAC = "2" Then
                                    OPFT = (((MQUP / (1 + MINS)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100) / (MPIC / MQRAT)
                                Else
                                    If MCAC = "3" Then
                                        OPFT = (((MQUP / (1 + MINS)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100) / ((MPIC / MQRAT) + MFRT * MMEA)
                                    Else
                                        OPFT = ((MQUP * (1 - MINS)) - ((MPIC / MQRAT) + (MFRT * MMEA))) / MQUP * 100
                                    End If
                                End If
                            End If
                        Else
                            OPFT = 0
                        End If
                    Else
                        ' Without a factory code, only the factory values are cleared here. MQUP,
                        ' MPIC, OPUP and OPIC keep the values read from the row.
                        OMFA = ""
                        FNBR = ""
                        MC = ""
                        MMEA = ""
                        MPQ = ""
                        MCFT = ""
                        MNW = ""
                        MGW = ""
                    End If
                End If
            Else
                ' A row was found by one of the keys but not when sought again by ChkNbr. The
                ' history boxes and every working variable are cleared, so nothing from the
                ' previous item stays on screen.
                Dim TmpSystemBlankL As Object
                ' Text40 to Text420 are cleared by building their names. Text421 to Text441 are
                ' left for the country step.
                For TmpSystemBlankL = 0 To 20
                    Panel4.Controls("Text4" & TmpSystemBlankL).Text = ""
                Next
                If CaseType = "RT" Then
                    Text141.Text = ""
                End If
                Text143.Text = ""
                OMFA = ""
                PIN = ""
                MDP1 = ""
                MDP2 = ""
                MDP3 = ""
                MDP4 = ""
                MDP5 = ""
                MDP6 = ""
                MDP7 = ""
                MDP8 = ""
                MDP9 = ""
                MDP10 = ""
                MDE1 = ""
                MDE2 = ""
                MDE3 = ""
                MDE4 = ""
                MDE5 = ""
                MDE6 = ""
                MDE7 = ""
                MDE8 = ""
                MDE9 = ""
                MDE10 = ""
                MDS1 = ""
                MDS2 = ""
                MDS3 = ""
                MDS4 = ""
                MDS5 = ""
                MDS6 = ""
                MDS7 = ""
                MDS8 = ""
                MDS9 = ""
                MDS10 = ""
                MPIC = ""
                MQUP = ""
                OPUP = 0
                OPIC = 0
                ExpOdrToHistory.CSPI = ""
                FNBR = ""
                MC = ""
                MMEA = ""
                MPQ = ""
                MCFT = ""
                MNW = ""
                MGW = ""
            End If
        Else
            ' No customer row matched any key. Everything is cleared, including the SOIKON boxes
            ' Text141, Text142 and Text225, and the last order data MMOUP and LastOdrNo.
            Dim TmpSystemBlankL As Object
            ' Same clearing as the other no-data branches, plus the SOIKON boxes below.
            For TmpSystemBlankL = 0 To 20
                Panel4.Controls("Text4" & TmpSystemBlankL).Text = ""
            Next
            If CaseType = "RT" Then
                Text141.Text = ""
            End If

            Text143.Text = ""

            ' This is the only customer branch that clears Text142 and Text225 for SOIKON.
            If CaseType = "SOIKON" Then
                Text141.Text = ""
                Text142.Text = ""
                Text225.Text = ""
            End If

            OMFA = ""
            PIN = ""
            MDP1 = ""
            MDP2 = ""
            MDP3 = ""
            MDP4 = ""
            MDP5 = ""
            MDP6 = ""
            MDP7 = ""
            MDP8 = ""
            MDP9 = ""
            MDP10 = ""
            MDE1 = ""
            MDE2 = ""
            MDE3 = ""
            MDE4 = ""
            MDE5 = ""
            MDE6 = ""
            MDE7 = ""
            MDE8 = ""
            MDE9 = ""
            MDE10 = ""
            MDS1 = ""
            MDS2 = ""
            MDS3 = ""
            MDS4 = ""
            MDS5 = ""
            MDS6 = ""
            MDS7 = ""
            MDS8 = ""
            MDS9 = ""
            MDS10 = ""
            MPIC = ""
            MQUP = ""
            OPUP = 0
            OPIC = 0
            ExpOdrToHistory.CSPI = ""
            FNBR = ""
            MC = ""
            MMEA = ""
            MPQ = ""
            MCFT = ""
            MNW = ""
            MGW = ""
            ' MMOUP and LastOdrNo are reset so the previous item's last order is not shown.
            MMOUP = 0
            LastOdrNo = ""
        End If

        ' With MAUT "1" or GoVer "LOCAL", the customer history just loaded is not shown. Boxes
        ' Text40 to Text420 are cleared and only Text418 gets the factory code OMFA. The table
        ' updates above have already been made.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            Dim TmpSystemBlanki As Object
            ' Only the 21 customer boxes are cleared here. The shared variables loaded above are
            ' kept and still reach the boxes below.
            For TmpSystemBlanki = 0 To 20
                Panel4.Controls("Text4" & TmpSystemBlanki).Text = ""
            Next
            ' Text418 shows OMFA, which is "" when the history row had no factory code. In tutor
            ' mode it is overwritten from Text112 further down.
            Text418.Text = OMFA
        End If

        ' From here the shared variables are copied to the item boxes. Every path above has set
        ' each of them or deliberately left it in place.
        Text13.Text = FNBR
        Text111.Text = MQUP
        ' OLDUP, OLDMEA, OLDQNTY and OLDGW keep the loaded values as numbers. A blank or
        ' non-numeric text counts as 0.
        If IsNumeric(MQUP) Then
            ' A price of "12.5" gives OLDUP 12.5, while "" gives 0.
            OLDUP = MQUP
        Else
            OLDUP = 0
        End If
        ' RT always shows FPFT. Other cases show 0 when a nonzero price MQUP was found, and MPFT
        ' when the price is 0 or not numeric.
        If CaseType = "RT" Then
            ' FPFT is not set in this method, so the RT box shows its value as it stands.
            Text110.Text = FPFT
        Else
            If IsNumeric(MQUP) Then
                If MQUP <> 0 Then
                    ' A found price such as "12.5" shows 0. A price that became 0 because PUP was
                    ' zero or null shows MPFT.
                    Text110.Text = 0
                Else
                    Text110.Text = MPFT
                End If
            Else
                Text110.Text = MPFT
            End If
        End If
        ' Text112 shows MFA as it is here. MFA is set to OMFA only after PrcHighLowB.
        Text112.Text = MFA
        Text113.Text = MPIC
        Text114.Text = MC
        Text115.Text = MMEA
        ' MMEA may be "", 0 or text such as "0.0123". Only numeric text is kept in OLDMEA.
        If IsNumeric(MMEA) Then
            OLDMEA = MMEA
        Else
            OLDMEA = 0
        End If
        Text116.Text = MPQ
        If IsNumeric(MPQ) Then
            OLDQNTY = MPQ
        Else
            OLDQNTY = 0
        End If
        Text117.Text = MCFT
        Text118.Text = MNW
        Text119.Text = MGW
        If IsNumeric(MGW) Then
            OLDGW = MGW
        Else
            OLDGW = 0
        End If
        ' The three description groups fill three rows of boxes: MDP into Text130 to Text139, MDE
        ' into Text210 to Text219, and MDS into Text120 to Text129.
        Text130.Text = MDP1
        Text131.Text = MDP2
        Text132.Text = MDP3
        Text133.Text = MDP4
        Text134.Text = MDP5
        Text135.Text = MDP6
        Text136.Text = MDP7
        Text137.Text = MDP8
        Text138.Text = MDP9
        Text139.Text = MDP10
        Text210.Text = MDE1
        Text211.Text = MDE2
        Text212.Text = MDE3
        Text213.Text = MDE4
        Text214.Text = MDE5
        Text215.Text = MDE6
        Text216.Text = MDE7
        Text217.Text = MDE8
        Text218.Text = MDE9
        Text219.Text = MDE10
        Text120.Text = MDS1
        Text121.Text = MDS2
        Text122.Text = MDS3
        Text123.Text = MDS4
        Text124.Text = MDS5
        Text125.Text = MDS6
        Text126.Text = MDS7
        Text127.Text = MDS8
        Text128.Text = MDS9
        Text129.Text = MDS10
        ' The earlier quantity and shipped quantity start from 0 for each item loaded.
        OLDQTY = 0
        OLDSHPQ = 0
        ' In tutor status "Y" or "X", MPIC, MC and MQUP are taken back from the boxes, so later
        ' steps use the displayed text. Text418 also takes the factory code from Text112.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' These assignments happen after the boxes are filled and before PrcHighLowB, so that
            ' routine sees the text values.
            Text418.Text = Text112.Text
            MPIC = Text113.Text
            MC = Text114.Text
            MQUP = Text111.Text
        End If


        ' In those same modes the country file is neither read nor synchronised. Its boxes Text421
        ' to Text441 are cleared and control jumps to PCOUNT00.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            Dim TmpSystemBlankN As Object
            ' Only the country boxes are cleared on this path. Rs4 is not read, so no country row
            ' is synchronised.
            For TmpSystemBlankN = 21 To 41
                Panel4.Controls("Text4" & TmpSystemBlankN).Text = ""
            Next
            GoTo PCOUNT00
        End If
        ' The country-file row is found the same way as the customer row: NBR = TxtNbr0, then
        ' OURNBR = TxtNbr1, then PINBR = TxtNbr2 if that box is not blank. CNDO records whether
        ' one was found.
        Rs4.Requery()
        Rs4.Index = "NBR"
        Rs4.Seek(Trim(TxtNbr0.Text), 1)
        If Not Rs4.EOF Then
            ' ChkNbr now holds the country row's NBR, replacing the customer key. CNTYON holds its
            ' own OURNBR for the message.
            ChkNbr = Trim(Rs4.Fields("NBR").Value)
            CNTYON = Trim(Rs4.Fields("OURNBR").Value)
            CNDO = "Y"
        Else
            Rs4.Requery()
            Rs4.Index = "OURNBR"
            Rs4.Seek(Trim(TxtNbr1.Text), 1)
            If Not Rs4.EOF Then
                ChkNbr = Trim(Rs4.Fields("NBR").Value)
                CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                CNDO = "Y"
            Else
                ' As with the customer file, the PINBR fallback is tried only when TxtNbr2 has
                ' text.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs4.Requery()
                    Rs4.Index = "PINBR"
                    Rs4.Seek(Trim(TxtNbr2.Text), 1)
                    If Not Rs4.EOF Then
                        ChkNbr = Trim(Rs4.Fields("NBR").Value)
                        CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                        CNDO = "Y"
                    Else
                        ChkNbr = ""
                        CNTYON = ""
                        CNDO = "N"
                    End If
                Else
                    ChkNbr = ""
                    CNTYON = ""
                    CNDO = "N"
                End If
            End If
        End If
        ' With CNDO "N", the country boxes are cleared at the end of this block.
        If CNDO = "Y" Then
            Rs4.Requery()
            Rs4.Index = "NBR"
            Rs4.Seek(Trim(ChkNbr), 1)
            If Not Rs4.EOF Then
                ' Same master-wins rule as for the customer file. The history is loaded from the
                ' country row that carries MDBCHKON and written back to that same row. If no
                ' country row carries it, the row under ChkNbr is adopted: OURNBR is set, the
                ' history is reset, and the country boxes are cleared.
                If Trim(Rs4.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' The message reports that the country file's company number differs from the
                    ' master's and that the record must be cleared and merged again. The dialog is
                    ' modal.
                    MsgBox("此國家檔所存的公司編號是 " & CNTYON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs4.Requery()
                    Rs4.Index = "OURNBR"
                    Rs4.Seek(MDBCHKON, 1)
                    If Not Rs4.EOF Then
                        Dim TmpSystemBlankR As Object
                        ' The nulls are cleared on the row that carries the master number before
                        ' its fields are read and shown.
                        For TmpSystemBlankR = 0 To Rs4.Fields.Count - 1
                            If IsDBNull(Rs4.Fields(TmpSystemBlankR).Value) Then
                                If Rs4.Fields(TmpSystemBlankR).Type = 202 Then
                                    Rs4.Fields(TmpSystemBlankR).Value = ""
                                Else
                                    Rs4.Fields(TmpSystemBlankR).Value = 0
                                End If
                                Rs4.Update()
                            End If
                        Next
                        ' The country boxes map the same way as the customer boxes: H in Text421
                        ' to Text427, L in Text428 to Text434 and P in Text435 to Text441.
                        If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                            Text421.Text = Rs4.Fields("HCRY").Value
                        Else
                            Text421.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HUP").Value) And Rs4.Fields("HUP").Value <> 0 Then
                            Text422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                        Else
                            ' Zero amounts and rates become 0 so that CDbl can read them back in
                            ' the write-back below.
                            Text422.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                            Text423.Text = Rs4.Fields("HUDTE").Value
                        Else
                            Text423.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                            Text424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text424.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                            Text425.Text = Rs4.Fields("HFCTY").Value
                        Else
                            Text425.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                            ' Unlike the customer cost boxes, the country cost boxes get no suffix
                            ' after the number. 12.5 shows as "12.500".
                            Text426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text426.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                            Text427.Text = Rs4.Fields("HCDTE").Value
                        Else
                            Text427.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                            Text428.Text = Rs4.Fields("LCRY").Value
                        Else
                            Text428.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                            Text429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                        Else
                            Text429.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                            Text430.Text = Rs4.Fields("LUDTE").Value
                        Else
                            Text430.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                            Text431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text431.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                            Text432.Text = Rs4.Fields("LFCTY").Value
                        Else
                            Text432.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                            Text433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text433.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                            Text434.Text = Rs4.Fields("LCDTE").Value
                        Else
                            Text434.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                            Text435.Text = Rs4.Fields("PCRY").Value
                        Else
                            Text435.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                            Text436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                        Else
                            Text436.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                            Text437.Text = Rs4.Fields("PUDTE").Value
                        Else
                            Text437.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                            Text438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text438.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                            Text439.Text = Rs4.Fields("PFCTY").Value
                        Else
                            Text439.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                            Text440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text440.Text = 0
                        End If
                        If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                            Text441.Text = Rs4.Fields("PCDTE").Value
                        Else
                            Text441.Text = ""
                        End If
                        ' Seeks again after the cleanup loop so the write-back lands on the row
                        ' whose values were just shown.
                        Rs4.Requery()
                        Rs4.Index = "OURNBR"
                        Rs4.Seek(MDBCHKON, 1)
                        If Not Rs4.EOF Then
                            Rs4.Fields("OURNBR").Value = MDBCHKON
                            ' Text fields go back as they appear in the boxes, and the ten amount
                            ' boxes go through CDbl.
                            Rs4.Fields("HCRY").Value = Text421.Text
                            Rs4.Fields("HUP").Value = CDbl(Text422.Text)
                            Rs4.Fields("HUDTE").Value = Text423.Text
                            Rs4.Fields("HQRAT").Value = CDbl(Text424.Text)
                            Rs4.Fields("HFCTY").Value = Text425.Text
                            Rs4.Fields("HCOST").Value = CDbl(Text426.Text)
                            Rs4.Fields("HCDTE").Value = Text427.Text
                            Rs4.Fields("LCRY").Value = Text428.Text
                            Rs4.Fields("LUP").Value = CDbl(Text429.Text)
                            Rs4.Fields("LUDTE").Value = Text430.Text
                            Rs4.Fields("LQRAT").Value = CDbl(Text431.Text)
                            Rs4.Fields("LFCTY").Value = Text432.Text
                            Rs4.Fields("LCOST").Value = CDbl(Text433.Text)
                            Rs4.Fields("LCDTE").Value = Text434.Text
                            Rs4.Fields("PCRY").Value = Text435.Text
                            Rs4.Fields("PUP").Value = CDbl(Text436.Text)
                            Rs4.Fields("PUDTE").Value = Text437.Text
                            Rs4.Fields("PQRAT").Value = CDbl(Text438.Text)
                            Rs4.Fields("PFCTY").Value = Text439.Text
                            Rs4.Fields("PCOST").Value = CDbl(Text440.Text)
                            Rs4.Fields("PCDTE").Value = Text441.Text
                            ' Setting OURNBR here does not change it, since this row was found by
                            ' MDBCHKON.
                            Rs4.Update()
                        End If
                    Else
                        Rs4.Requery()
                        Rs4.Index = "NBR"
                        ' No country row carries the master number: the row found under ChkNbr
                        ' gets OURNBR set to MDBCHKON and all 21 history fields reset to "" or 0.
                        Rs4.Seek(ChkNbr)
                        If Not Rs4.EOF Then
                            ' The adopted country row keeps its other fields and loses only its
                            ' history.
                            Rs4.Fields("OURNBR").Value = MDBCHKON
                            Rs4.Fields("HCRY").Value = ""
                            Rs4.Fields("HUP").Value = 0
                            Rs4.Fields("HUDTE").Value = 0
                            Rs4.Fields("HQRAT").Value = 0
                            Rs4.Fields("HFCTY").Value = ""
                            Rs4.Fields("HCOST").Value = 0
                            Rs4.Fields("HCDTE").Value = 0
                            Rs4.Fields("LCRY").Value = ""
                            Rs4.Fields("LUP").Value = 0
                            Rs4.Fields("LUDTE").Value = 0
                            Rs4.Fields("LQRAT").Value = 0
                            Rs4.Fields("LFCTY").Value = ""
                            Rs4.Fields("LCOST").Value = 0
                            Rs4.Fields("LCDTE").Value = 0
                            Rs4.Fields("PCRY").Value = ""
                            Rs4.Fields("PUP").Value = 0
                            Rs4.Fields("PUDTE").Value = 0
                            Rs4.Fields("PQRAT").Value = 0
                            Rs4.Fields("PFCTY").Value = ""
                            Rs4.Fields("PCOST").Value = 0
                            Rs4.Fields("PCDTE").Value = 0
                            Rs4.Update()

                            ' After the reset the country boxes are emptied, so the screen matches
                            ' the cleared row.
                            Dim TmpSystemBlank2I As Object
                            For TmpSystemBlank2I = 21 To 41
                                Panel4.Controls("Text4" & TmpSystemBlank2I).Text = ""
                            Next
                        Else
                            Dim TmpSystemBlank3I As Object
                            For TmpSystemBlank3I = 21 To 41
                                Panel4.Controls("Text4" & TmpSystemBlank3I).Text = ""
                            Next
                        End If
                    End If
                Else
                    ' The country row already agrees with the master. Only its nulls are cleared
                    ' before display; nothing else is written back.
                    Dim TmpSystemBlankR As Object
                    For TmpSystemBlankR = 0 To Rs4.Fields.Count - 1
                        If IsDBNull(Rs4.Fields(TmpSystemBlankR).Value) Then
                            If Rs4.Fields(TmpSystemBlankR).Type = 202 Then
                                Rs4.Fields(TmpSystemBlankR).Value = ""
                            Else
                                Rs4.Fields(TmpSystemBlankR).Value = 0
                            End If
                            Rs4.Update()
                        End If
                    Next
                    If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                        Text421.Text = Rs4.Fields("HCRY").Value
                    Else
                        Text421.Text = ""
                    End If
                    ' Zero amounts show as "" here, because this branch writes nothing back.
                    If Not IsDBNull(Rs4.Fields("HUP").Value) And Rs4.Fields("HUP").Value <> 0 Then
                        Text422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                    Else
                        Text422.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                        Text423.Text = Rs4.Fields("HUDTE").Value
                    Else
                        Text423.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                        Text424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                    Else
                        Text424.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                        Text425.Text = Rs4.Fields("HFCTY").Value
                    Else
                        Text425.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                        Text426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                    Else
                        Text426.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                        Text427.Text = Rs4.Fields("HCDTE").Value
                    Else
                        Text427.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                        Text428.Text = Rs4.Fields("LCRY").Value
                    Else
                        Text428.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                        Text429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                    Else
                        Text429.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                        Text430.Text = Rs4.Fields("LUDTE").Value
                    Else
                        Text430.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                        Text431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                    Else
                        Text431.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                        Text432.Text = Rs4.Fields("LFCTY").Value
                    Else
                        Text432.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                        Text433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                    Else
                        Text433.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                        Text434.Text = Rs4.Fields("LCDTE").Value
                    Else
                        Text434.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                        Text435.Text = Rs4.Fields("PCRY").Value
                    Else
                        Text435.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                        Text436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                    Else
                        Text436.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                        Text437.Text = Rs4.Fields("PUDTE").Value
                    Else
                        Text437.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                        Text438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                    Else
                        Text438.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                        Text439.Text = Rs4.Fields("PFCTY").Value
                    Else
                        Text439.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                        Text440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                    Else
                        Text440.Text = ""
                    End If
                    If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                        Text441.Text = Rs4.Fields("PCDTE").Value
                    Else
                        Text441.Text = ""
                    End If
                End If
            Else
                ' A country row was found by a key but not when sought again by ChkNbr, so only
                ' the country boxes are cleared.
                Dim TmpSystemBlank2I As Object
                For TmpSystemBlank2I = 21 To 41
                    Panel4.Controls("Text4" & TmpSystemBlank2I).Text = ""
                Next
            End If
        Else
            Dim TmpSystemBlank2I As Object
            ' No country row matched any key, so only Text421 to Text441 are cleared.
            For TmpSystemBlank2I = 21 To 41
                Panel4.Controls("Text4" & TmpSystemBlank2I).Text = ""
            Next
        End If

' Reached by falling through, or by the jump taken when MAUT is "1" or GoVer is "LOCAL".
PCOUNT00:
        ' PrcHighLowB runs on every path, including the jump, and sees MFA before it is reset to
        ' OMFA. Text18 and Text140 are cleared after it returns, so anything it puts in them is
        ' replaced.
        PrcHighLowB()
        Text18.Text = ""
        Text140.Text = ""


        ' MFA is set back to the factory code read from the history row, which is "" when there
        ' was none, before the boxes are filled again.
        MFA = OMFA
        ' MAUT "0" or "1" refreshes the price, factory, cost and current-price boxes from the
        ' variables and goes on to LodQtTextAdd. Any other MAUT goes through the HKS path or
        ' straight to PrcHiLowShow.
        If MAUT = "0" Or MAUT = "1" Then
            ' The four boxes are set again after PrcHighLowB, so they show MQUP, MPIC and MC as
            ' they are now and the restored MFA.
            Text111.Text = MQUP
            Text112.Text = MFA
            Text113.Text = MPIC
            Text114.Text = MC

            ' For MAUT "0" or "1", LodQtTextAdd is the only routine called after PrcHighLowB.
            LodQtTextAdd()
        Else

            ' HKS with PIQT "QT" adds the worksheet path. HKS outside QT takes the branch further
            ' down.
            If CaseType = "HKS" And PIQT = "QT" Then
                ' DONTDO skips the duplicate check and the worksheet lookup and goes directly to
                ' LOdrQtNbrAdd.
                If DoNotDo = "DONTDO" Then
                    ' DoNotDo was cleared at the start, so this branch runs only if one of the
                    ' routines called during this method set it to "DONTDO".
                    LOdrQtNbrAdd()
                Else
                    If CaseType = "HKS" Then
                        ' The duplicate company-number check runs only when TxtNbr1 has text.
                        If Trim(TxtNbr1.Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNBR"
                            Rs1.Seek(TxtNbr1.Text, 1)
                            ' MTIT "Y" suppresses the duplicate company-number warning. The seek
                            ' still runs, but its result is ignored.
                            If MTIT <> "Y" Then
                                If Not Rs1.EOF Then
                                    MsgBox("此公司編號 " & TxtNbr1.Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                                    ' MTIT is cleared only after a warning, which only happens
                                    ' when it is not "Y". A "Y" therefore stays in force.
                                    MTIT = ""
                                End If
                            End If
                        End If
                    End If

                    Rs9.Requery()
                    ' Rs9's index is not set here, so this seek uses whatever index Rs9 already
                    ' has.
                    Rs9.Seek(TxtNbr0.Text, 1)
                    If Not Rs9.EOF Then
                        ' For Para "ODAD" or "QTAD" the worksheet opens with WkTrns "1". Otherwise
                        ' the current record NowPiRec has to exist in Rs1 under ITMREC for the
                        ' worksheet to open with WkTrns "2". If it does not, the user is told this
                        ' item cannot go into the worksheet and the high/low view is shown
                        ' instead. Para3 is set to "WK" before each call.
                        If Para = "ODAD" Or Para = "QTAD" Then
                            ' With Para "ODAD" or "QTAD", no check against NowPiRec is made before
                            ' the worksheet opens.
                            WkTrns = "1"
                            ProSinMdl01.Para3 = "WK"
                            Call WorkSheetItemFind()
                        Else
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            ' NowPiRec is sought under ITMREC, the same record number shown in the
                            ' duplicate warnings.
                            Rs1.Seek(NowPiRec, 1)
                            If Not Rs1.EOF Then
                                WkTrns = "2"
                                ProSinMdl01.Para3 = "WK"
                                Call WorkSheetItemFind()
                                ' After the worksheet opens, control goes to JUMP01 at the end of
                                ' this branch, so PrcHiLowShow is not called.
                                GoTo JUMP01
                            Else
                                MsgBox("此項不能進工作底搞 !!")
                                ' The user is told the item cannot go into the worksheet, and the
                                ' high/low view is shown instead.
                                PrcHiLowShow()
                            End If
                        End If
                    Else
                        ' When the item is not in Rs9, no worksheet is opened and only the
                        ' high/low view is shown.
                        PrcHiLowShow()
                    End If
JUMP01:
                End If
            Else
                If CaseType = "HKS" Then
                    If DoNotDo = "DONTDO" Then
                        ' Outside QT, DONTDO goes straight to LOdrQtNbrAdd, with no warning and no
                        ' high/low view.
                        LOdrQtNbrAdd()
                    Else
                        If Trim(TxtNbr1.Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "OURNBR"
                            Rs1.Seek(TxtNbr1.Text, 1)
                            If MTIT <> "Y" Then
                                If Not Rs1.EOF Then
                                    MsgBox("此公司編號 " & TxtNbr1.Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                                    MTIT = ""
                                End If
                            End If
                        End If
                        ' Outside QT, HKS runs the same duplicate company-number check and then
                        ' always shows the high/low view.
                        PrcHiLowShow()
                    End If
                Else
                    ' Any case type other than HKS, with MAUT not "0" or "1", only shows the
                    ' high/low view.
                    PrcHiLowShow()
                End If
            End If
        End If
    End Sub

End Class
