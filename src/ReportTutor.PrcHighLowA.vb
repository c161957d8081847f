' Loads one item's price history into the form and fills ExpTableStru with the item's
' descriptions, last price, last cost, factory data and a margin (OPFT). First the master company
' number MDBCHKON is resolved from RsAuto, and then the item's row is looked up in Rs3 and in RS4
' by NBR, OURNBR or PINBR. When a found row's OURNBR differs from MDBCHKON, the row that holds
' MDBCHKON is read instead, and its values are written back onto the found row, which is stamped
' with MDBCHKON. Shared variables such as ChkNbr, MDBCHKON, OMFA and the OLD* snapshots carry
' results from one step to the next, so the order of the steps matters. The routine ends with
' PrcHighLowB and then either WorkSheetItemFind or PrcHiLowShow.
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. TxtNbr0 is matched against NBR columns, TxtNbr1
    ''' against OURNBR and TxtNbr2 against PINBR. Rs1, RsAuto, Rs3, RS4, Rs5 and Rs9 must already be
    ''' open with the indexes named in each Seek, because a Seek only works once the Index has been
    ''' set. Rs8 is used only between ConnFctyTbl and its Close calls. Results go to the Panel4
    ''' boxes, other Text boxes, ExpTableStru, ExpOdrToHistory.CSPI and shared variables such as
    ''' OPUP, OPIC, MMOUP, LastOdrNo and the OLD* values.
    ''' </summary>
    Public Sub PrcHighLowA()
        Call ControlHide()

        ' Requery before each Seek makes rows written earlier in this same routine visible to the
        ' search. Seek with adSeekFirstEQ leaves the recordset at EOF when nothing matches, and
        ' every "If Not ... EOF" test in this routine depends on that.
        Rs1.Requery()
        Rs1.Index = "NBR"
        ' TxtNbr0 is searched untrimmed here, while the later lookups trim it. A value with
        ' surrounding spaces can therefore miss here and still be found below.
        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        ' A hit does not stop anything. It only shows a warning that includes the ITMREC of the
        ' Rs1 row already using this number, and then processing continues.
        If Not Rs1.EOF Then
            MsgBox("此編號 " + TxtNbr0.Text + " 與 " & Rs1.Fields("ITMREC").Value & " 筆編號相同 !! 請做記錄 ")
        End If
        RsOp5 = "N"
        Call OpenFalist()

        ' MDBCHKON is the company number that every later row is checked against. It comes from
        ' the first of three RsAuto searches that hits: NBR equal to trimmed TxtNbr0, then OURNBR
        ' equal to TxtNbr1, then OURNBR equal to TxtNbr0. When all three miss, MDBCHKON is "". Any
        ' later row with a nonblank OURNBR then counts as mismatched, and a row whose OURNBR trims
        ' to "" counts as matching.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' Only the trimmed OURNBR of the hit row is kept. The NBR that was used to find it
            ' plays no further part.
            MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
        Else
            ' Second try: the text in TxtNbr1 is treated as a company number and searched under
            ' the OURNBR index.
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
            If Not RsAuto.EOF Then
                MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
            Else
                ' Third try: TxtNbr0 is searched under OURNBR as well, so a company number typed
                ' into the first box is still resolved. No Requery is done here because the
                ' recordset was just refreshed by the second try.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                If Not RsAuto.EOF Then
                    MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
                Else
                    ' Empty when no key matched. The company checks on Rs3 and RS4 still run
                    ' against this empty value.
                    MDBCHKON = ""
                End If
            End If
        End If

        ' Rs3 is the file that the mismatch warning below calls the customer file. It is searched
        ' in the same fallback order as RsAuto, but its third key is PINBR. ChkNbr keeps the NBR
        ' of the hit so the row can be found again, CSTMON keeps the row's company number for the
        ' warning, and CSDO records "Y" or "N" to say whether anything was found.
        Rs3.Requery()
        Rs3.Index = "NBR"
        Rs3.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
        If Not Rs3.EOF Then
            ' NBR and OURNBR are trimmed before being stored, so the later Seek by ChkNbr and the
            ' comparison with MDBCHKON ignore padding in the table.
            ChkNbr = Trim(Rs3.Fields("NBR").Value)
            CSTMON = Trim(Rs3.Fields("OURNBR").Value)
            CSDO = "Y"
        Else
            ' If there is no row with this NBR, the company-number box is tried under the OURNBR
            ' index.
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then
                ChkNbr = Trim(Rs3.Fields("NBR").Value)
                CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                CSDO = "Y"
            Else
                ' The PINBR search runs only when TxtNbr2 is not blank, so an empty box can never
                ' match rows whose PINBR is empty.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs3.EOF Then
                        ChkNbr = Trim(Rs3.Fields("NBR").Value)
                        CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                        CSDO = "Y"
                    Else
                        ' Every miss ends with CSDO set to "N", and that value selects the branch
                        ' that clears all history boxes and item fields.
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

        ' The row is sought again by NBR using ChkNbr, because it may first have been reached
        ' through OURNBR or PINBR under a different index. From here on this single row is what
        ' gets read and, on a mismatch, overwritten.
        If CSDO = "Y" Then
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr), SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then
                ' Each null column of the found row is replaced: columns of type 202 (ADO's
                ' adVarWChar) get "", and columns of any other type get 0. Update runs after every
                ' replacement, so a row with three null columns is saved three times. Afterwards
                ' the row has no nulls, so the IsDBNull tests that later read this row always go
                ' on to the value itself.
                For n As Integer = 0 To Rs3.Fields.Count - 1
                    If IsDBNull(Rs3.Fields(n).Value) Then
                        If Rs3.Fields(n).Type = 202 Then
                            Rs3.Fields(n).Value = ""
                        Else
                            Rs3.Fields(n).Value = 0
                        End If
                        Rs3.Update()
                    End If
                Next
                ' The row's trimmed OURNBR is compared with MDBCHKON. For example, a stored " A01
                ' " matches "A01", but "A02" does not and takes the repair path. With an empty
                ' MDBCHKON, only a row whose OURNBR trims to "" passes.
                If Trim(Rs3.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' The warning shows the row's company number (CSTMON) next to the master one
                    ' (MDBCHKON). Nothing has been changed yet at this point.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' The Rs3 row whose OURNBR equals MDBCHKON becomes the source of the history.
                    ' This row was not null-filled, so the numeric reads below use AndAlso, which
                    ' skips the zero comparison whenever the value is null.
                    Rs3.Seek(MDBCHKON, SeekEnum.adSeekFirstEQ)
                    If Not Rs3.EOF Then
                        ExpTableStru.PIN = Rs3.Fields("PINBR").Value
                        ' Text40 to Text420 hold three groups of seven columns, prefixed H, L and
                        ' P, with the suffixes CRY, UP, UDTE, QRAT, FCTY, COST and CDTE. On this
                        ' path a null or zero number shows as 0 rather than blank, and a null date
                        ' also shows 0. This is needed because the same boxes are converted back
                        ' into column values when the mismatched row is rewritten below.
                        If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                            Text40.Text = Rs3.Fields("HCRY").Value
                        Else
                            Text40.Text = ""
                        End If
                        ' Prices are formatted with four fixed decimals. For example, an HUP of
                        ' 1.23456 shows as 1.2346, and 12 shows as 12.0000.
                        If Not IsDBNull(Rs3.Fields("HUP").Value) AndAlso Rs3.Fields("HUP").Value <> 0 Then
                            Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            Text41.Text = 0
                        End If
                        ' A date is copied into the box as stored, and a null date becomes 0 so
                        ' that the write-back below receives a value.
                        If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                            Text42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            Text42.Text = 0
                        End If
                        ' Rates also keep four decimals, but with at least one leading digit: 0.5
                        ' shows as 0.5000.
                        If Not IsDBNull(Rs3.Fields("HQRAT").Value) AndAlso Rs3.Fields("HQRAT").Value <> 0 Then
                            Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                            Text44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            Text44.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCOST").Value) AndAlso Rs3.Fields("HCOST").Value <> 0 Then
                            ' The HFCRY column is appended directly after the three cost decimals.
                            ' For example, a cost of 12.5 shows as 12.500 followed by that code.
                            ' The write-back therefore reads this box with BoxNumber instead of
                            ' CDbl.
                            Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000") & Rs3.Fields("HFCRY").Value
                        Else
                            Text45.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                            Text46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            Text46.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                            Text47.Text = Rs3.Fields("LCRY").Value
                        Else
                            Text47.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUP").Value) AndAlso Rs3.Fields("LUP").Value <> 0 Then
                            Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                            Text49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            Text49.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LQRAT").Value) AndAlso Rs3.Fields("LQRAT").Value <> 0 Then
                            ' Unlike the H and P rate boxes, the L rate box also has LFCRY
                            ' appended. That is why the write-back reads Text410 through BoxNumber
                            ' with four decimals.
                            Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000") & Rs3.Fields("LFCRY").Value
                        Else
                            Text410.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                            Text411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            Text411.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCOST").Value) AndAlso Rs3.Fields("LCOST").Value <> 0 Then
                            Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000") & Rs3.Fields("LFCRY").Value
                        Else
                            Text412.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                            Text413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            Text413.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                            Text414.Text = Rs3.Fields("PCRY").Value
                        Else
                            Text414.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) AndAlso Rs3.Fields("PUP").Value <> 0 Then
                            ' The P group fills Text414 to Text420 in the same pattern as the H
                            ' and L groups. The P unit price and cost are read again further down
                            ' to build MQUP and MPIC.
                            Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                            Text416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            Text416.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PQRAT").Value) AndAlso Rs3.Fields("PQRAT").Value <> 0 Then
                            Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                            Text418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            Text418.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                            Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000") & Rs3.Fields("PFCRY").Value
                        Else
                            Text419.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                            Text420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            Text420.Text = 0
                        End If
                        ' Text443 falls outside the name ranges that the clearing loops build
                        ' (Text40 to Text420 and Text421 to Text441). It therefore changes only
                        ' where it is assigned explicitly, and keeps its text on the paths that
                        ' clear the other boxes.
                        If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            Text443.Text = ""
                        End If
                        ' OUP and ODRNBR are copied as stored. MMOUP and LastOdrNo are reset to 0
                        ' and "" only on the paths where the row or its source is missing.
                        MMOUP = Rs3.Fields("OUP").Value
                        LastOdrNo = Rs3.Fields("ODRNBR").Value
                        ' For case type RT only, NCMNBR is shown twice, in Text141 and in Text225.
                        ' A null value blanks both boxes.
                        If CaseType = "RT" Then
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3.Fields("NCMNBR").Value
                            End If
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3.Fields("NCMNBR").Value
                            End If
                        End If
                        ' PIN and every description field are trimmed, and a null becomes "".
                        ' After this block they all hold strings, which are copied to their boxes
                        ' near the end of the routine.
                        If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                            ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            ExpTableStru.PIN = ""
                        End If

                        ' MDP1 to MDP10 come from DESP1 to DESP10 and end up in Text130 to
                        ' Text139. MDE1 to MDE10 come from DESE1 to DESE10 and end up in Text210
                        ' to Text219.
                        If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                            ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            ExpTableStru.MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                            ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            ExpTableStru.MDP2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                            ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            ExpTableStru.MDP3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                            ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            ExpTableStru.MDP4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                            ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            ExpTableStru.MDP5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                            ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            ExpTableStru.MDP6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                            ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            ExpTableStru.MDP7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                            ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            ExpTableStru.MDP8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                            ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            ExpTableStru.MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                            ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            ExpTableStru.MDP10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                            ExpTableStru.MDE1 = Trim(Rs3.Fields("DESE1").Value)
                        Else
                            ExpTableStru.MDE1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                            ExpTableStru.MDE2 = Trim(Rs3.Fields("DESE2").Value)
                        Else
                            ExpTableStru.MDE2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                            ExpTableStru.MDE3 = Trim(Rs3.Fields("DESE3").Value)
                        Else
                            ExpTableStru.MDE3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                            ExpTableStru.MDE4 = Trim(Rs3.Fields("DESE4").Value)
                        Else
                            ExpTableStru.MDE4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                            ExpTableStru.MDE5 = Trim(Rs3.Fields("DESE5").Value)
                        Else
                            ExpTableStru.MDE5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                            ExpTableStru.MDE6 = Trim(Rs3.Fields("DESE6").Value)
                        Else
                            ExpTableStru.MDE6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                            ExpTableStru.MDE7 = Trim(Rs3.Fields("DESE7").Value)
                        Else
                            ExpTableStru.MDE7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                            ExpTableStru.MDE8 = Trim(Rs3.Fields("DESE8").Value)
                        Else
                            ExpTableStru.MDE8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                            ExpTableStru.MDE9 = Trim(Rs3.Fields("DESE9").Value)
                        Else
                            ExpTableStru.MDE9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                            ExpTableStru.MDE10 = Trim(Rs3.Fields("DESE10").Value)
                        Else
                            ExpTableStru.MDE10 = ""
                        End If
                        ' MDS1 to MDS10 (shown in Text120 to Text129) are read only for LAUREL and
                        ' STB. For other case types they keep whatever values they already had on
                        ' this path, while the not-found paths blank them.
                        If CaseType = "LAUREL" Or CaseType = "STB" Then
                            If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                                ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                            Else
                                ExpTableStru.MDS1 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                                ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                            Else
                                ExpTableStru.MDS2 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                                ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                            Else
                                ExpTableStru.MDS3 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                                ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                            Else
                                ExpTableStru.MDS4 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                                ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                            Else
                                ExpTableStru.MDS5 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                                ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                            Else
                                ExpTableStru.MDS6 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                                ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                            Else
                                ExpTableStru.MDS7 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                                ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                            Else
                                ExpTableStru.MDS8 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                                ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                            Else
                                ExpTableStru.MDS9 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                                ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                            Else
                                ExpTableStru.MDS10 = ""
                            End If
                        End If
                        ' The last unit price goes to two places. MQUP holds it as a string with
                        ' one to four decimals, so 1.5 becomes "1.5" and 1.23456 becomes "1.2346".
                        ' OPUP holds the raw number. A null or zero price gives "" and 0.
                        If Not IsDBNull(Rs3.Fields("PUP").Value) AndAlso Rs3.Fields("PUP").Value <> 0 Then
                            ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                        End If
                        ' The last cost is handled the same way but with one to three decimals.
                        ' For example, 7 becomes "7.0" in MPIC and 7 in OPIC, and 3.14159 becomes
                        ' "3.142".
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                            ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            ExpTableStru.MPIC = ""
                            OPIC = 0
                        End If

                        ' CSPI takes PPINO only when PPINO is not blank after trimming. The value
                        ' stored is the untrimmed column.
                        If Not IsDBNull(Rs3.Fields("PPINO").Value) AndAlso Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If

                        ' The last-price factory PFCTY is what drives all factory data. When it is
                        ' present, its trimmed code is stored in MFA and also in OMFA, and MFA is
                        ' set back from OMFA after PrcHighLowB has run. When it is absent, the
                        ' else branch blanks the factory fields and sets OPFT to 0.
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) AndAlso Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            ExpTableStru.MFA = Trim(Rs3.Fields("PFCTY").Value)
                            OMFA = Trim(Rs3.Fields("PFCTY").Value)
                            ' Rs5 is searched by CODE for that factory's defaults. If there is no
                            ' hit, NowFaDlr and NowFaMea keep their earlier values.
                            Rs5.Requery()
                            Rs5.Index = "CODE"
                            Rs5.Seek(Trim(ExpTableStru.MFA), SeekEnum.adSeekFirstEQ)
                            If Not Rs5.EOF Then
                                ' Null text columns (type 202) get "", null columns of any other
                                ' type get 0, and each fill is saved.
                                For n As Integer = 0 To Rs5.Fields.Count - 1
                                    If IsDBNull(Rs5.Fields(n).Value) Then
                                        ' This test uses the ADO enum name, while the other fill
                                        ' loops compare with 202. Both select the same column
                                        ' type, so a text column still receives "".
                                        If Rs5.Fields(n).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs5.Fields(n).Value = ""
                                        Else
                                            Rs5.Fields(n).Value = 0
                                        End If
                                        Rs5.Update()
                                    End If
                                Next
                                ' Because of the fill just above, CSTDLR cannot be null, so only
                                ' blankness is tested. A blank value makes NowFaDlr fall back to
                                ' LocUseDolr.
                                If Trim(Rs5.Fields("CSTDLR").Value) <> "" Then
                                    NowFaDlr = Rs5.Fields("CSTDLR").Value
                                Else
                                    NowFaDlr = LocUseDolr
                                End If
                                ' When CFTCBM is blank, NowFaMea is "2" if Version is "CN" and "1"
                                ' for every other Version.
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
                            ' ConnFctyTbl has to run before Rs8 is touched, and Rs8 and Conn8 are
                            ' closed again at the end of this block. Rs8 is searched by NBR with
                            ' the trimmed TxtNbr0, not by the factory code.
                            Call ConnFctyTbl()
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                            ' Rs8 gets the same null fill as Rs3, with one Update per replaced
                            ' column. That is why the And tests below, which evaluate both sides,
                            ' never meet a null.
                            If Not Rs8.EOF Then
                                For n As Integer = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(n).Value) Then
                                        If Rs8.Fields(n).Type = 202 Then
                                            Rs8.Fields(n).Value = ""
                                        Else
                                            Rs8.Fields(n).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next
                                ' FNBR comes from FCTYNBR. Each of MC, MMEA, MPQ, MCFT, MNW and
                                ' MGW becomes a formatted string, or "" when its column is zero.
                                If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                    ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    ExpTableStru.FNBR = ""
                                End If
                                ' NOWPRC keeps one to three decimals, so 3.25 gives "3.25" and 3
                                ' gives "3.0".
                                If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                    ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    ExpTableStru.MC = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                    ' When FRTCAC is "2", MEA keeps up to five decimals instead of
                                    ' four. For example, 0.123456 becomes "0.12346" rather than
                                    ' "0.1235".
                                    If ExpTableStru.FRTCAC = "2" Then
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    ExpTableStru.MMEA = ""
                                End If
                                ' The quantity has no decimals. For example, 1200 gives "1200" and
                                ' 1200.6 rounds to "1201".
                                If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    ExpTableStru.MPQ = ""
                                End If
                                ' PACK, NW and GW keep two fixed decimals. For example, 2.5 gives
                                ' "2.50".
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                    ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    ExpTableStru.MCFT = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                    ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    ExpTableStru.MNW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                    ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    ExpTableStru.MGW = ""
                                End If
                                ' Rs8's PCRY overrides the currency chosen from Rs5. When PCRY is
                                ' blank, Rs8's CSTDLR is used. When both are blank, NowFaDlr keeps
                                ' the Rs5 result.
                                If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("PCRY").Value
                                Else
                                    If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                        NowFaDlr = Rs8.Fields("CSTDLR").Value
                                    End If
                                End If
                            End If
                            ' On this path Conn8 is closed along with Rs8 whatever GoVer is, and
                            ' RsOp8 = "N" records that both are closed.
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                            ' A blank cost or price becomes 0, so the nonzero test below always
                            ' compares numbers. A blank cost also sets OPFT to 0 before that test.
                            If Trim(ExpTableStru.MPIC) = "" Then
                                ExpTableStru.OPFT = 0
                                ExpTableStru.MPIC = 0
                            End If
                            If Trim(ExpTableStru.MQUP) = "" Then
                                ExpTableStru.MQUP = 0
                            End If
                            ' A blank measure is turned into 0 before any formula uses MMEA, so
                            ' the freight term MFRT * MMEA becomes 0 rather than failing.
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            ' A margin is computed only when both price and cost are nonzero, and
                            ' otherwise OPFT is 0. MQRAT, MINS, MFRT and MCAC are not set anywhere
                            ' in this routine, so they come from ExpTableStru as it was before the
                            ' call.
                            If (ExpTableStru.MPIC <> 0 And ExpTableStru.MQUP <> 0) Then
                                If Trim(ExpTableStru.MMEA) = "" Then
                                    ExpTableStru.MMEA = 0
                                End If
                                ' MCAC "1" is markup on cost, with the cost first converted by
                                ' dividing by MQRAT. For example, with MQUP 1.2, MPIC 7 and MQRAT
                                ' 7 the cost is 1.0, so OPFT = (1.2 - 1.0) * 100 / 1.0 = 20.
                                If ExpTableStru.MCAC = "1" Then
                                    ExpTableStru.OPFT = ((ExpTableStru.MQUP - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT)
                                Else
                                    ' MCAC "2" divides the price by (1 + MINS), subtracts freight
                                    ' MFRT * MMEA, and then subtracts the cost. For example, with
                                    ' MQUP 1.32, MINS 0.1, MFRT 0.5, MMEA 0.2 and a cost of 1.0:
                                    ' 1.32 / 1.1 = 1.2, then 1.2 - 0.1 - 1.0 = 0.1, so OPFT = 10.
                                    If ExpTableStru.MCAC = "2" Then
                                        ExpTableStru.OPFT = ((((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ExpTableStru.MFRT * ExpTableStru.MMEA) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT)
                                    Else
                                        ' MCAC "3" uses the same numerator as "2" but divides by
                                        ' cost plus freight. With the same numbers, 0.1 * 100 /
                                        ' (1.0 + 0.1) gives about 9.09.
                                        If ExpTableStru.MCAC = "3" Then
                                            ExpTableStru.OPFT = ((((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ExpTableStru.MFRT * ExpTableStru.MMEA) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT + ExpTableStru.MFRT * ExpTableStru.MMEA)
                                        Else
                                            ' Any other MCAC gives the margin on the price, with
                                            ' MINS taken off by multiplying. With the same
                                            ' numbers: 1.32 * 0.9 = 1.188, then 1.188 - 1.1 =
                                            ' 0.088, and 0.088 / 1.32 gives about 6.67.
                                            ExpTableStru.OPFT = ((((ExpTableStru.MQUP * (1 - ExpTableStru.MINS)) - (ExpTableStru.MPIC / ExpTableStru.MQRAT + ExpTableStru.MFRT * ExpTableStru.MMEA)) / ExpTableStru.MQUP)) * 100
                                        End If
                                    End If
                                End If
                            Else
                                ExpTableStru.OPFT = 0
                            End If
                        Else
                            ' Without a last-price factory, OMFA and the fields that come from Rs8
                            ' are blanked and OPFT is 0. ExpTableStru.MFA is left unchanged here.
                            OMFA = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                        End If
                        '
                        Rs3.Requery()
                        ' Writes the history just shown onto the mismatched row (ChkNbr) and
                        ' stamps it with the master company number. The values pass through
                        ' the formatted boxes, so they are stored rounded (prices to four
                        ' decimals, costs to three).
                        Rs3.Index = "NBR"
                        ' ChkNbr was trimmed when it was stored, so it is used here without
                        ' calling Trim again.
                        Rs3.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            ' OURNBR is overwritten with MDBCHKON, so on the next run this row
                            ' passes the company check and takes the plain display path.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = Text40.Text
                            ' CDbl works here because each of these boxes was just filled with
                            ' either a formatted number without a suffix or 0. Date boxes are
                            ' assigned back from their text, so a null date comes back as 0.
                            Rs3.Fields("HUP").Value = CDbl(Text41.Text)
                            Rs3.Fields("HUDTE").Value = Text42.Text
                            Rs3.Fields("HQRAT").Value = CDbl(Text43.Text)
                            Rs3.Fields("HFCTY").Value = Text44.Text
                            ' Cost boxes carry a trailing code, so BoxNumber reads only the
                            ' number. For example, "12.500" followed by a code gives 12.5.
                            Rs3.Fields("HCOST").Value = BoxNumber(Text45.Text, 3)
                            Rs3.Fields("HCDTE").Value = Text46.Text
                            Rs3.Fields("LCRY").Value = Text47.Text
                            Rs3.Fields("LUP").Value = CDbl(Text48.Text)
                            Rs3.Fields("LUDTE").Value = Text49.Text
                            Rs3.Fields("LQRAT").Value = BoxNumber(Text410.Text, 4)
                            Rs3.Fields("LFCTY").Value = Text411.Text
                            Rs3.Fields("LCOST").Value = BoxNumber(Text412.Text, 3)
                            Rs3.Fields("LCDTE").Value = Text413.Text
                            Rs3.Fields("PCRY").Value = Text414.Text
                            Rs3.Fields("PUP").Value = CDbl(Text415.Text)
                            Rs3.Fields("PUDTE").Value = Text416.Text
                            Rs3.Fields("PQRAT").Value = CDbl(Text417.Text)
                            Rs3.Fields("PFCTY").Value = Text418.Text
                            Rs3.Fields("PCOST").Value = BoxNumber(Text419.Text, 3)
                            Rs3.Fields("PCDTE").Value = Text420.Text
                            ' A single Update saves all the rewritten columns of the repaired row
                            ' together.
                            Rs3.Update()
                        End If
                    Else
                        ' No Rs3 row holds MDBCHKON. The mismatched row is still stamped with
                        ' MDBCHKON, and its history columns are reset to "" or 0. After that, the
                        ' boxes and item fields are cleared just as when nothing is found.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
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
                            ' Looping n from 0 to 20 builds the names Text40 to Text49 and Text410
                            ' to Text420, which are exactly the 21 history boxes. Controls.Item
                            ' returns Nothing for a name that Panel4 lacks, so every one of these
                            ' boxes must exist there.
                            For n As Integer = 0 To 20
                                Me.Panel4.Controls.Item("Text4" & n).Text = ""
                            Next
                            If CaseType = "RT" Then
                                Text141.Text = ""
                            End If
                            ' Text143 is only ever blanked in this routine, never filled.
                            Text143.Text = ""
                            OMFA = ""
                            ExpTableStru.PIN = ""
                            ExpTableStru.MDP1 = ""
                            ExpTableStru.MDP2 = ""
                            ExpTableStru.MDP3 = ""
                            ExpTableStru.MDP4 = ""
                            ExpTableStru.MDP5 = ""
                            ExpTableStru.MDP6 = ""
                            ExpTableStru.MDP7 = ""
                            ExpTableStru.MDP8 = ""
                            ExpTableStru.MDP9 = ""
                            ExpTableStru.MDE1 = ""
                            ExpTableStru.MDE2 = ""
                            ExpTableStru.MDE3 = ""
                            ExpTableStru.MDE4 = ""
                            ExpTableStru.MDE5 = ""
                            ExpTableStru.MDE6 = ""
                            ExpTableStru.MDE7 = ""
                            ExpTableStru.MDE8 = ""
                            ExpTableStru.MDE9 = ""
                            ExpTableStru.MDE10 = ""
                            ExpTableStru.MDP10 = ""
                            ExpTableStru.MDS1 = ""
                            ExpTableStru.MDS2 = ""
                            ExpTableStru.MDS3 = ""
                            ExpTableStru.MDS4 = ""
                            ExpTableStru.MDS5 = ""
                            ExpTableStru.MDS6 = ""
                            ExpTableStru.MDS7 = ""
                            ExpTableStru.MDS8 = ""
                            ExpTableStru.MDS9 = ""
                            ExpTableStru.MDS10 = ""
                            ' MPIC and MQUP are left as "" here. The later IsNumeric tests then
                            ' send 0 to OLDUP, and Text110 falls back to MPFT.
                            ExpTableStru.MPIC = ""
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            ExpOdrToHistory.CSPI = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            ' These are the same resets as in the other not-found branches, so the
                            ' code that runs afterwards sees no price, cost, PI number or factory
                            ' data for the item.
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ' The mismatched row could not be found again after the warning.
                            ' Nothing is written, and only the form and the item fields are
                            ' cleared.
                            For n As Integer = 0 To 20
                                Me.Panel4.Controls.Item("Text4" & n).Text = ""
                            Next
                            If CaseType = "RT" Then
                                Text141.Text = ""
                            End If
                            Text143.Text = ""
                            OMFA = ""
                            ExpTableStru.PIN = ""
                            ExpTableStru.MDP1 = ""
                            ExpTableStru.MDP2 = ""
                            ExpTableStru.MDP3 = ""
                            ExpTableStru.MDP4 = ""
                            ExpTableStru.MDP5 = ""
                            ExpTableStru.MDP6 = ""
                            ExpTableStru.MDP7 = ""
                            ExpTableStru.MDP8 = ""
                            ExpTableStru.MDP9 = ""
                            ExpTableStru.MDP10 = ""
                            ExpTableStru.MDE1 = ""
                            ExpTableStru.MDE2 = ""
                            ExpTableStru.MDE3 = ""
                            ExpTableStru.MDE4 = ""
                            ExpTableStru.MDE5 = ""
                            ExpTableStru.MDE6 = ""
                            ExpTableStru.MDE7 = ""
                            ExpTableStru.MDE8 = ""
                            ExpTableStru.MDE9 = ""
                            ExpTableStru.MDE10 = ""
                            ExpTableStru.MDS1 = ""
                            ExpTableStru.MDS2 = ""
                            ExpTableStru.MDS3 = ""
                            ExpTableStru.MDS4 = ""
                            ExpTableStru.MDS5 = ""
                            ExpTableStru.MDS6 = ""
                            ExpTableStru.MDS7 = ""
                            ExpTableStru.MDS8 = ""
                            ExpTableStru.MDS9 = ""
                            ExpTableStru.MDS10 = ""
                            ExpTableStru.MPIC = ""
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            ExpOdrToHistory.CSPI = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        End If
                    End If
                Else
                    ' The company numbers agree, so the row is shown as stored. The fill above
                    ' removed all nulls, and a zero number shows as a blank box instead of 0,
                    ' which differs from the repair path.
                    If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                        Text40.Text = Rs3.Fields("HCRY").Value
                    Else
                        Text40.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                        Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                    Else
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
                        ' The cost boxes get the matching FCRY code appended here as well. This
                        ' path never converts the boxes back into numbers.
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
                        ' On this path the L rate box has no LFCRY code appended, unlike on the
                        ' repair path.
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
                    If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                        Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                    Else
                        Text443.Text = ""
                    End If
                    ' OUP and ODRNBR are copied without a null test. After the fill above, neither
                    ' column is null.
                    MMOUP = Rs3.Fields("OUP").Value
                    LastOdrNo = Rs3.Fields("ODRNBR").Value

                    If CaseType = "RT" Then
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3.Fields("NCMNBR").Value
                        End If
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3.Fields("NCMNBR").Value
                        End If
                    End If

                    If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                        ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                    Else
                        ExpTableStru.PIN = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                        ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                    Else
                        ExpTableStru.MDP1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                        ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                    Else
                        ExpTableStru.MDP2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                        ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                    Else
                        ExpTableStru.MDP3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                        ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                    Else
                        ExpTableStru.MDP4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                        ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                    Else
                        ExpTableStru.MDP5 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                        ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                    Else
                        ExpTableStru.MDP6 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                        ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                    Else
                        ExpTableStru.MDP7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                        ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                    Else
                        ExpTableStru.MDP8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                        ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                    Else
                        ExpTableStru.MDP9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                        ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                    Else
                        ExpTableStru.MDP10 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                        ExpTableStru.MDE1 = Trim(Rs3.Fields("DESE1").Value)
                    Else
                        ExpTableStru.MDE1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                        ExpTableStru.MDE2 = Trim(Rs3.Fields("DESE2").Value)
                    Else
                        ExpTableStru.MDE2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                        ExpTableStru.MDE3 = Trim(Rs3.Fields("DESE3").Value)
                    Else
                        ExpTableStru.MDE3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                        ExpTableStru.MDE4 = Trim(Rs3.Fields("DESE4").Value)
                    Else
                        ExpTableStru.MDE4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                        ExpTableStru.MDE5 = Trim(Rs3.Fields("DESE5").Value)
                    Else
                        ExpTableStru.MDE5 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                        ExpTableStru.MDE6 = Trim(Rs3.Fields("DESE6").Value)
                    Else
                        ExpTableStru.MDE6 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                        ExpTableStru.MDE7 = Trim(Rs3.Fields("DESE7").Value)
                    Else
                        ExpTableStru.MDE7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                        ExpTableStru.MDE8 = Trim(Rs3.Fields("DESE8").Value)
                    Else
                        ExpTableStru.MDE8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                        ExpTableStru.MDE9 = Trim(Rs3.Fields("DESE9").Value)
                    Else
                        ExpTableStru.MDE9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                        ExpTableStru.MDE10 = Trim(Rs3.Fields("DESE10").Value)
                    Else
                        ExpTableStru.MDE10 = ""
                    End If
                    ' As on the repair path, MDS1 to MDS10 change only for LAUREL and STB. For
                    ' LAUREL the block that follows reads the same columns again and produces the
                    ' same values.
                    If CaseType = "LAUREL" Or CaseType = "STB" Then
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            ExpTableStru.MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            ExpTableStru.MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            ExpTableStru.MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            ExpTableStru.MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            ExpTableStru.MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            ExpTableStru.MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            ExpTableStru.MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            ExpTableStru.MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            ExpTableStru.MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            ExpTableStru.MDS10 = ""
                        End If
                    End If
                    If CaseType = "LAUREL" Then
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            ExpTableStru.MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            ExpTableStru.MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            ExpTableStru.MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            ExpTableStru.MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            ExpTableStru.MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            ExpTableStru.MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            ExpTableStru.MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            ExpTableStru.MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            ExpTableStru.MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            ExpTableStru.MDS10 = ""
                        End If
                    End If
                    ' The price, cost and PI number are derived exactly as on the repair path,
                    ' producing MQUP, OPUP, MPIC, OPIC and CSPI.
                    If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                        ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                        OPUP = Rs3.Fields("PUP").Value
                    Else
                        ExpTableStru.MQUP = ""
                        OPUP = 0
                    End If
                    If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                        ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                        OPIC = Rs3.Fields("PCOST").Value
                    Else
                        ExpTableStru.MPIC = ""
                        OPIC = 0
                    End If
                    If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                        ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                    Else
                        ExpOdrToHistory.CSPI = ""
                    End If
                    ' Here MFA and OMFA take PFCTY untrimmed, while the repair path trims it. Rs5
                    ' is still searched with the trimmed code.
                    If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                        ExpTableStru.MFA = Rs3.Fields("PFCTY").Value
                        OMFA = Rs3.Fields("PFCTY").Value
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(Trim(ExpTableStru.MFA), SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            For n As Integer = 0 To Rs5.Fields.Count - 1
                                If IsDBNull(Rs5.Fields(n).Value) Then
                                    If Rs5.Fields(n).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs5.Fields(n).Value = ""
                                    Else
                                        Rs5.Fields(n).Value = 0
                                    End If
                                    Rs5.Update()
                                End If
                            Next
                            ' As on the repair path, a blank CSTDLR falls back to LocUseDolr, and
                            ' a blank CFTCBM falls back to a value chosen by Version.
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
                        ' ConnFctyTbl again has to run before Rs8 is used, and Rs8 is searched by
                        ' the trimmed TxtNbr0 under NBR.
                        Call ConnFctyTbl()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            For n As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(n).Value) Then
                                    If Rs8.Fields(n).Type = 202 Then
                                        Rs8.Fields(n).Value = ""
                                    Else
                                        Rs8.Fields(n).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                            Else
                                ExpTableStru.FNBR = ""
                            End If
                            ' The formats are the same as on the repair path: NOWPRC with up to
                            ' three decimals, MEA with four or five depending on FRTCAC, QNTY with
                            ' no decimals, and the weights with two.
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                            Else
                                ExpTableStru.MC = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                If ExpTableStru.FRTCAC = "2" Then
                                    ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                Else
                                    ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                End If
                            Else
                                ExpTableStru.MMEA = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                            Else
                                ExpTableStru.MPQ = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                            Else
                                ExpTableStru.MCFT = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                            Else
                                ExpTableStru.MNW = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                            Else
                                ExpTableStru.MGW = ""
                            End If
                            ' The currency override order is again PCRY, then Rs8's CSTDLR, then
                            ' the Rs5 result.
                            If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                NowFaDlr = Rs8.Fields("PCRY").Value
                            Else
                                If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("CSTDLR").Value
                                End If
                            End If
                        End If
                        ' For GoVer LOCAL or AZURE only Rs8 is closed and Conn8 stays open. For
                        ' any other value both are closed. RsOp8 becomes "N" in both cases.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                        ' Unlike the repair path, a blank MMEA is turned into 0 only inside the
                        ' margin branch, so a blank measure stays "" when no margin is computed.
                        If Trim(ExpTableStru.MPIC) = "" Then
                            ExpTableStru.OPFT = 0
                            ExpTableStru.MPIC = 0
                        End If
                        If Trim(ExpTableStru.MQUP) = "" Then
                            ExpTableStru.MQUP = 0
                        End If
                        ' The four margin formulas are the same as on the repair path, chosen by
                        ' MCAC, and they give the same values for the same inputs.
                        If ExpTableStru.MPIC <> 0 And ExpTableStru.MQUP <> 0 Then
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            If ExpTableStru.MCAC = "1" Then
                                ExpTableStru.OPFT = ((ExpTableStru.MQUP - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT)
                            Else
                                If ExpTableStru.MCAC = "2" Then
                                    ExpTableStru.OPFT = ((((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ExpTableStru.MFRT * ExpTableStru.MMEA) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT)
                                Else
                                    If ExpTableStru.MCAC = "3" Then
                                        ExpTableStru.OPFT = ((((ExpTableStru.MQUP / (1 + ExpTableStru.MINS)) - ExpTableStru.MFRT * ExpTableStru.MMEA) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (ExpTableStru.MPIC / ExpTableStru.MQRAT + ExpTableStru.MFRT * ExpTableStru.MMEA)
                                    Else
                                        ExpTableStru.OPFT = ((((ExpTableStru.MQUP * (1 - ExpTableStru.MINS)) - (ExpTableStru.MPIC / ExpTableStru.MQRAT + ExpTableStru.MFRT * ExpTableStru.MMEA)) / ExpTableStru.MQUP)) * 100
                                    End If
                                End If
                            End If
                        Else
                            ' A zero or blank price or cost gives OPFT 0 rather than leaving the
                            ' previous margin in place.
                            ExpTableStru.OPFT = 0
                        End If
                    Else
                        ' Without a last-price factory, the factory fields are cleared and the
                        ' margin is 0.
                        OMFA = ""
                        ExpTableStru.FNBR = ""
                        ExpTableStru.MC = ""
                        ExpTableStru.MMEA = ""
                        ExpTableStru.MPQ = ""
                        ExpTableStru.MCFT = ""
                        ExpTableStru.MNW = ""
                        ExpTableStru.MGW = ""
                        ExpTableStru.OPFT = 0
                    End If
                End If
            Else
                ' The customer number was found but the re-seek by ChkNbr is at EOF, so the form
                ' history and item fields are cleared, including MMOUP, LastOdrNo and OPFT.
                For n As Integer = 0 To 20
                    ' The 21 history boxes Text40 to Text420 are cleared by name, as in the other
                    ' not-found branches.
                    Me.Panel4.Controls.Item("Text4" & n).Text = ""
                Next
                If CaseType = "RT" Then
                    Text141.Text = ""
                End If
                Text143.Text = ""
                OMFA = ""
                ExpTableStru.PIN = ""
                ExpTableStru.MDP1 = ""
                ExpTableStru.MDP2 = ""
                ExpTableStru.MDP3 = ""
                ExpTableStru.MDP4 = ""
                ExpTableStru.MDP5 = ""
                ExpTableStru.MDP6 = ""
                ExpTableStru.MDP7 = ""
                ExpTableStru.MDP8 = ""
                ExpTableStru.MDP9 = ""
                ExpTableStru.MDP10 = ""
                ExpTableStru.MDE1 = ""
                ExpTableStru.MDE2 = ""
                ExpTableStru.MDE3 = ""
                ExpTableStru.MDE4 = ""
                ExpTableStru.MDE5 = ""
                ExpTableStru.MDE6 = ""
                ExpTableStru.MDE7 = ""
                ExpTableStru.MDE8 = ""
                ExpTableStru.MDE9 = ""
                ExpTableStru.MDE10 = ""
                ExpTableStru.MDS1 = ""
                ExpTableStru.MDS2 = ""
                ExpTableStru.MDS3 = ""
                ExpTableStru.MDS4 = ""
                ExpTableStru.MDS5 = ""
                ExpTableStru.MDS6 = ""
                ExpTableStru.MDS7 = ""
                ExpTableStru.MDS8 = ""
                ExpTableStru.MDS9 = ""
                ExpTableStru.MDS10 = ""
                ExpTableStru.MPIC = ""
                ExpTableStru.MQUP = ""
                OPUP = 0
                OPIC = 0
                ExpOdrToHistory.CSPI = ""
                ExpTableStru.FNBR = ""
                ExpTableStru.MC = ""
                ExpTableStru.MMEA = ""
                ExpTableStru.MPQ = ""
                ExpTableStru.MCFT = ""
                ExpTableStru.MNW = ""
                ExpTableStru.MGW = ""
                ExpTableStru.OPFT = 0
                ' On this path MMOUP and LastOdrNo are reset along with the item fields, so
                ' nothing from an earlier item remains in them.
                MMOUP = 0
                LastOdrNo = ""
            End If
        Else
            ' CSDO is "N", meaning nothing was found in Rs3, so the history boxes and every item
            ' field are cleared. OPFT is not reset on this path, unlike in the EOF branch just
            ' above, so it keeps its earlier value.
            For n As Integer = 0 To 20
                Me.Panel4.Controls.Item("Text4" & n).Text = ""
            Next
            If CaseType = "RT" Then
                Text141.Text = ""
            End If
            Text143.Text = ""
            OMFA = ""
            ExpTableStru.PIN = ""
            ExpTableStru.MDP1 = ""
            ExpTableStru.MDP2 = ""
            ExpTableStru.MDP3 = ""
            ExpTableStru.MDP4 = ""
            ExpTableStru.MDP5 = ""
            ExpTableStru.MDP6 = ""
            ExpTableStru.MDP7 = ""
            ExpTableStru.MDP8 = ""
            ExpTableStru.MDP9 = ""
            ExpTableStru.MDP10 = ""
            ExpTableStru.MDE1 = ""
            ExpTableStru.MDE2 = ""
            ExpTableStru.MDE3 = ""
            ExpTableStru.MDE4 = ""
            ExpTableStru.MDE5 = ""
            ExpTableStru.MDE6 = ""
            ExpTableStru.MDE7 = ""
            ExpTableStru.MDE8 = ""
            ExpTableStru.MDE9 = ""
            ExpTableStru.MDE10 = ""
            ExpTableStru.MDS1 = ""
            ExpTableStru.MDS2 = ""
            ExpTableStru.MDS3 = ""
            ExpTableStru.MDS4 = ""
            ExpTableStru.MDS5 = ""
            ExpTableStru.MDS6 = ""
            ExpTableStru.MDS7 = ""
            ExpTableStru.MDS8 = ""
            ExpTableStru.MDS9 = ""
            ExpTableStru.MDS10 = ""
            ExpTableStru.MPIC = ""
            ExpTableStru.MQUP = ""
            OPUP = 0
            OPIC = 0
            ExpOdrToHistory.CSPI = ""
            ExpTableStru.FNBR = ""
            ExpTableStru.MC = ""
            ExpTableStru.MMEA = ""
            ExpTableStru.MPQ = ""
            ExpTableStru.MCFT = ""
            ExpTableStru.MNW = ""
            ExpTableStru.MGW = ""
            MMOUP = 0
            LastOdrNo = ""
        End If
        ' For MAUT "1" or GoVer LOCAL the history boxes are blanked whatever was found, and
        ' Text418 then receives OMFA, so only the factory code stays visible. Any row repair above
        ' has already been saved before this point.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For n As Integer = 0 To 20
                Me.Panel4.Controls.Item("Text4" & n).Text = ""
            Next
            Text418.Text = OMFA
        End If
        ' From here on the item fields are copied to their boxes. Each numeric field is also saved
        ' into an OLD* variable, and a value that is not numeric, such as "" when nothing was
        ' found, gives 0. For example, MQUP "1.5" sets OLDUP to 1.5, and MQUP "" sets OLDUP to 0.
        Text13.Text = ExpTableStru.FNBR
        Text111.Text = ExpTableStru.MQUP
        If IsNumeric(ExpTableStru.MQUP) Then
            OLDUP = ExpTableStru.MQUP
        Else
            OLDUP = 0
        End If
        ' For RT, Text110 gets FPFT. Otherwise Text110 is 0 when MQUP is numeric and nonzero, and
        ' MPFT when MQUP is blank, not numeric or 0. For example, MQUP "1.5" gives 0, while "" or
        ' "0" gives MPFT.
        If CaseType = "RT" Then
            Text110.Text = FPFT
        Else
            If IsNumeric(ExpTableStru.MQUP) Then
                If ExpTableStru.MQUP <> 0 Then
                    Text110.Text = 0
                Else
                    Text110.Text = ExpTableStru.MPFT
                End If
            Else
                Text110.Text = ExpTableStru.MPFT
            End If
        End If
        ' Text112 shows ExpTableStru.MFA, which the not-found paths do not clear. MFA is set back
        ' to OMFA only after PrcHighLowB.
        Text112.Text = ExpTableStru.MFA
        Text113.Text = ExpTableStru.MPIC
        Text114.Text = ExpTableStru.MC
        Text115.Text = ExpTableStru.MMEA
        ' OLDMEA, OLDQNTY and OLDGW follow the same rule as OLDUP: the numeric value, or 0 when
        ' the field is blank.
        If IsNumeric(ExpTableStru.MMEA) Then
            OLDMEA = ExpTableStru.MMEA
        Else
            OLDMEA = 0
        End If
        Text116.Text = ExpTableStru.MPQ
        If IsNumeric(ExpTableStru.MPQ) Then
            OLDQNTY = ExpTableStru.MPQ
        Else
            OLDQNTY = 0
        End If
        Text117.Text = ExpTableStru.MCFT
        Text118.Text = ExpTableStru.MNW
        Text119.Text = ExpTableStru.MGW
        If IsNumeric(ExpTableStru.MGW) Then
            OLDGW = ExpTableStru.MGW
        Else
            OLDGW = 0
        End If

        ' The description fields are always copied to their boxes, including the MDS values that
        ' were not refreshed for case types other than LAUREL and STB.
        Text130.Text = ExpTableStru.MDP1
        Text131.Text = ExpTableStru.MDP2
        Text132.Text = ExpTableStru.MDP3
        Text133.Text = ExpTableStru.MDP4
        Text134.Text = ExpTableStru.MDP5
        Text135.Text = ExpTableStru.MDP6
        Text136.Text = ExpTableStru.MDP7
        Text137.Text = ExpTableStru.MDP8
        Text138.Text = ExpTableStru.MDP9
        Text139.Text = ExpTableStru.MDP10
        Text210.Text = ExpTableStru.MDE1
        Text211.Text = ExpTableStru.MDE2
        Text212.Text = ExpTableStru.MDE3
        Text213.Text = ExpTableStru.MDE4
        Text214.Text = ExpTableStru.MDE5
        Text215.Text = ExpTableStru.MDE6
        Text216.Text = ExpTableStru.MDE7
        Text217.Text = ExpTableStru.MDE8
        Text218.Text = ExpTableStru.MDE9
        Text219.Text = ExpTableStru.MDE10
        Text120.Text = ExpTableStru.MDS1
        Text121.Text = ExpTableStru.MDS2
        Text122.Text = ExpTableStru.MDS3
        Text123.Text = ExpTableStru.MDS4
        Text124.Text = ExpTableStru.MDS5
        Text125.Text = ExpTableStru.MDS6
        Text126.Text = ExpTableStru.MDS7
        Text127.Text = ExpTableStru.MDS8
        Text128.Text = ExpTableStru.MDS9
        Text129.Text = ExpTableStru.MDS10
        ' OLDQTY and OLDSHPQ always start at 0 after a lookup.
        OLDQTY = 0
        OLDSHPQ = 0
        ' When TutorStatus is "Y" or "X", values are copied back from the boxes that were just
        ' filled. MPIC, MC and MQUP become the box strings, and Text418 is overwritten with
        ' Text112, which replaces the OMFA set above for MAUT "1" or LOCAL.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Text418.Text = Text112.Text
            ExpTableStru.MPIC = Text113.Text
            ExpTableStru.MC = Text114.Text
            ExpTableStru.MQUP = Text111.Text
        End If

        ' The RS4 history, which the warning below calls the country file, is skipped for MAUT "1"
        ' or GoVer LOCAL, and in that case Text421 to Text441 are simply blanked. Otherwise RS4 is
        ' handled like Rs3.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For inum As Integer = 21 To 41
                Me.Panel4.Controls.Item("Text4" & inum).Text = ""
            Next
        Else
            ' This is the same three-key search as for Rs3 but on RS4, and it sets CNTYON and
            ' CNDO. ChkNbr is overwritten, so from here on it refers to the RS4 row, not the Rs3
            ' row.
            RS4.Requery()
            RS4.Index = "NBR"
            RS4.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Not RS4.EOF Then
                ChkNbr = Trim(RS4.Fields("NBR").Value)
                CNTYON = Trim(RS4.Fields("OURNBR").Value)
                CNDO = "Y"
            Else
                RS4.Requery()
                RS4.Index = "OURNBR"
                RS4.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
                If Not RS4.EOF Then
                    ChkNbr = Trim(RS4.Fields("NBR").Value)
                    CNTYON = Trim(RS4.Fields("OURNBR").Value)
                    CNDO = "Y"
                Else
                    ' As with Rs3, a blank TxtNbr2 skips the PINBR search, and a miss sets CNDO to
                    ' "N".
                    If Trim(TxtNbr2.Text) <> "" Then
                        RS4.Requery()
                        RS4.Index = "PINBR"
                        RS4.Seek(Trim(TxtNbr2.Text), SeekEnum.adSeekFirstEQ)
                        If Not RS4.EOF Then
                            ChkNbr = Trim(RS4.Fields("NBR").Value)
                            CNTYON = Trim(RS4.Fields("OURNBR").Value)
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

            If CNDO = "Y" Then
                RS4.Requery()
                RS4.Index = "NBR"
                ' Unlike Rs3, this row is not null-filled before the company check. The fill
                ' happens inside each branch instead.
                RS4.Seek(Trim(ChkNbr), SeekEnum.adSeekFirstEQ)
                If Not RS4.EOF Then

                    ' This uses the same MDBCHKON as the Rs3 check. A mismatch warns and then
                    ' repairs this row from the RS4 row that holds MDBCHKON.
                    If Trim(RS4.Fields("OURNBR").Value) <> MDBCHKON Then
                        MsgBox("此國家檔所存的公司編號是 " & CNTYON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                        RS4.Requery()
                        RS4.Index = "OURNBR"
                        RS4.Seek(MDBCHKON, SeekEnum.adSeekFirstEQ)

                        ' Here the null fill runs on the MDBCHKON row itself, so that row is
                        ' changed and saved before its values are copied, and none of its columns
                        ' can be null in the reads below.
                        If Not RS4.EOF Then
                            For n As Integer = 0 To RS4.Fields.Count - 1
                                If IsDBNull(RS4.Fields(n).Value) Then
                                    If RS4.Fields(n).Type = 202 Then
                                        RS4.Fields(n).Value = ""
                                    Else
                                        RS4.Fields(n).Value = 0
                                    End If
                                    RS4.Update()
                                End If
                            Next
                            If Not IsDBNull(RS4.Fields("HCRY").Value) Then
                                Text421.Text = RS4.Fields("HCRY").Value
                            Else
                                Text421.Text = ""
                            End If
                            ' Country boxes show 0 for zero or null here, since they are read back
                            ' with CDbl below, and the costs carry no currency code, unlike the
                            ' customer boxes.
                            If Not IsDBNull(RS4.Fields("HUP").Value) And RS4.Fields("HUP").Value <> 0 Then
                                Text422.Text = Format(RS4.Fields("HUP").Value, "####0.0000")
                            Else
                                Text422.Text = 0
                            End If
                            ' Dates are copied as stored. After the fill, a date that was null now
                            ' holds the 0 or "" written into it.
                            If Not IsDBNull(RS4.Fields("HUDTE").Value) Then
                                Text423.Text = RS4.Fields("HUDTE").Value
                            Else
                                Text423.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("HQRAT").Value) And RS4.Fields("HQRAT").Value <> 0 Then
                                Text424.Text = Format(RS4.Fields("HQRAT").Value, "#0.0000")
                            Else
                                Text424.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("HFCTY").Value) Then
                                Text425.Text = RS4.Fields("HFCTY").Value
                            Else
                                Text425.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("HCOST").Value) And RS4.Fields("HCOST").Value <> 0 Then
                                Text426.Text = Format(RS4.Fields("HCOST").Value, "#####0.000")
                            Else
                                Text426.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("HCDTE").Value) Then
                                Text427.Text = RS4.Fields("HCDTE").Value
                            Else
                                Text427.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("LCRY").Value) Then
                                Text428.Text = RS4.Fields("LCRY").Value
                            Else
                                Text428.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("LUP").Value) And RS4.Fields("LUP").Value <> 0 Then
                                Text429.Text = Format(RS4.Fields("LUP").Value, "####0.0000")
                            Else
                                Text429.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("LUDTE").Value) Then
                                Text430.Text = RS4.Fields("LUDTE").Value
                            Else
                                Text430.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("LQRAT").Value) And RS4.Fields("LQRAT").Value <> 0 Then
                                Text431.Text = Format(RS4.Fields("LQRAT").Value, "#0.0000")
                            Else
                                Text431.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("LFCTY").Value) Then
                                Text432.Text = RS4.Fields("LFCTY").Value
                            Else
                                Text432.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("LCOST").Value) And RS4.Fields("LCOST").Value <> 0 Then
                                Text433.Text = Format(RS4.Fields("LCOST").Value, "#####0.000")
                            Else
                                Text433.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("LCDTE").Value) Then
                                Text434.Text = RS4.Fields("LCDTE").Value
                            Else
                                Text434.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("PCRY").Value) Then
                                Text435.Text = RS4.Fields("PCRY").Value
                            Else
                                Text435.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("PUP").Value) And RS4.Fields("PUP").Value <> 0 Then
                                Text436.Text = Format(RS4.Fields("PUP").Value, "####0.0000")
                            Else
                                Text436.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("PUDTE").Value) Then
                                Text437.Text = RS4.Fields("PUDTE").Value
                            Else
                                Text437.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("PQRAT").Value) And RS4.Fields("PQRAT").Value <> 0 Then
                                Text438.Text = Format(RS4.Fields("PQRAT").Value, "#0.0000")
                            Else
                                Text438.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("PFCTY").Value) Then
                                Text439.Text = RS4.Fields("PFCTY").Value
                            Else
                                Text439.Text = ""
                            End If
                            If Not IsDBNull(RS4.Fields("PCOST").Value) And RS4.Fields("PCOST").Value <> 0 Then
                                Text440.Text = Format(RS4.Fields("PCOST").Value, "#####0.000")
                            Else
                                Text440.Text = 0
                            End If
                            If Not IsDBNull(RS4.Fields("PCDTE").Value) Then
                                Text441.Text = RS4.Fields("PCDTE").Value
                            Else
                                Text441.Text = ""
                            End If

                            ' Re-finds the mismatched row (ChkNbr) and writes the box values
                            ' onto it. Prices and rates are stored rounded to four decimals and costs
                            ' to three, e.g. an HUP of 1.23456 is saved as 1.2346.
                            RS4.Requery()
                            RS4.Index = "NBR"
                            RS4.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                            If Not RS4.EOF Then
                                ' As with Rs3, OURNBR is overwritten with MDBCHKON, so this row
                                ' passes the company check next time.
                                RS4.Fields("OURNBR").Value = MDBCHKON
                                RS4.Fields("HCRY").Value = Text421.Text
                                RS4.Fields("HUP").Value = CDbl(Text422.Text)
                                RS4.Fields("HUDTE").Value = Text423.Text
                                RS4.Fields("HQRAT").Value = CDbl(Text424.Text)
                                RS4.Fields("HFCTY").Value = Text425.Text
                                RS4.Fields("HCOST").Value = CDbl(Text426.Text)
                                RS4.Fields("HCDTE").Value = Text427.Text
                                RS4.Fields("LCRY").Value = Text428.Text
                                RS4.Fields("LUP").Value = CDbl(Text429.Text)
                                RS4.Fields("LUDTE").Value = Text430.Text
                                RS4.Fields("LQRAT").Value = CDbl(Text431.Text)
                                RS4.Fields("LFCTY").Value = Text432.Text
                                RS4.Fields("LCOST").Value = CDbl(Text433.Text)
                                RS4.Fields("LCDTE").Value = Text434.Text
                                RS4.Fields("PCRY").Value = Text435.Text
                                RS4.Fields("PUP").Value = CDbl(Text436.Text)
                                RS4.Fields("PUDTE").Value = Text437.Text
                                RS4.Fields("PQRAT").Value = CDbl(Text438.Text)
                                RS4.Fields("PFCTY").Value = Text439.Text
                                RS4.Fields("PCOST").Value = CDbl(Text440.Text)
                                RS4.Fields("PCDTE").Value = Text441.Text
                                RS4.Update()
                            End If
                        Else
                            ' No RS4 row holds MDBCHKON. The mismatched row is stamped with
                            ' MDBCHKON and its history columns are reset, and the country boxes
                            ' are cleared whether or not the row was found again.
                            RS4.Requery()
                            RS4.Index = "NBR"
                            RS4.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                            If Not RS4.EOF Then
                                RS4.Fields("OURNBR").Value = MDBCHKON
                                RS4.Fields("HCRY").Value = ""
                                RS4.Fields("HUP").Value = 0
                                RS4.Fields("HUDTE").Value = 0
                                RS4.Fields("HQRAT").Value = 0
                                RS4.Fields("HFCTY").Value = ""
                                RS4.Fields("HCOST").Value = 0
                                RS4.Fields("HCDTE").Value = 0
                                RS4.Fields("LCRY").Value = ""
                                RS4.Fields("LUP").Value = 0
                                RS4.Fields("LUDTE").Value = 0
                                RS4.Fields("LQRAT").Value = 0
                                RS4.Fields("LFCTY").Value = ""
                                RS4.Fields("LCOST").Value = 0
                                RS4.Fields("LCDTE").Value = 0
                                RS4.Fields("PCRY").Value = ""
                                RS4.Fields("PUP").Value = 0
                                RS4.Fields("PUDTE").Value = 0
                                RS4.Fields("PQRAT").Value = 0
                                RS4.Fields("PFCTY").Value = ""
                                RS4.Fields("PCOST").Value = 0
                                RS4.Fields("PCDTE").Value = 0
                                RS4.Update()
                                ' Looping n from 21 to 41 builds the names Text421 to Text441, the
                                ' 21 country history boxes.
                                For n As Integer = 21 To 41
                                    Me.Panel4.Controls.Item("Text4" & n).Text = ""
                                Next
                            Else
                                For n As Integer = 21 To 41
                                    Me.Panel4.Controls.Item("Text4" & n).Text = ""
                                Next
                            End If
                        End If
                    Else
                        ' The company numbers agree. The row is null-filled first and then shown,
                        ' and zero numbers show as blank boxes, as on the Rs3 display path.
                        For n As Integer = 0 To RS4.Fields.Count - 1
                            If IsDBNull(RS4.Fields(n).Value) Then
                                If RS4.Fields(n).Type = 202 Then
                                    RS4.Fields(n).Value = ""
                                Else
                                    RS4.Fields(n).Value = 0
                                End If
                                RS4.Update()
                            End If
                        Next
                        If Not IsDBNull(RS4.Fields("HCRY").Value) Then
                            Text421.Text = RS4.Fields("HCRY").Value
                        Else
                            Text421.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HUP").Value) And RS4.Fields("HUP").Value <> 0 Then
                            Text422.Text = Format(RS4.Fields("HUP").Value, "####0.0000")
                        Else
                            Text422.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HUDTE").Value) Then
                            Text423.Text = RS4.Fields("HUDTE").Value
                        Else
                            Text423.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HQRAT").Value) And RS4.Fields("HQRAT").Value <> 0 Then
                            Text424.Text = Format(RS4.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text424.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HFCTY").Value) Then
                            Text425.Text = RS4.Fields("HFCTY").Value
                        Else
                            Text425.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HCOST").Value) And RS4.Fields("HCOST").Value <> 0 Then
                            ' Country cost boxes get no currency code appended, unlike the Rs3
                            ' cost boxes.
                            Text426.Text = Format(RS4.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text426.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("HCDTE").Value) Then
                            Text427.Text = RS4.Fields("HCDTE").Value
                        Else
                            Text427.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LCRY").Value) Then
                            Text428.Text = RS4.Fields("LCRY").Value
                        Else
                            Text428.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LUP").Value) And RS4.Fields("LUP").Value <> 0 Then
                            Text429.Text = Format(RS4.Fields("LUP").Value, "####0.0000")
                        Else
                            Text429.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LUDTE").Value) Then
                            Text430.Text = RS4.Fields("LUDTE").Value
                        Else
                            Text430.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LQRAT").Value) And RS4.Fields("LQRAT").Value <> 0 Then
                            Text431.Text = Format(RS4.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text431.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LFCTY").Value) Then
                            Text432.Text = RS4.Fields("LFCTY").Value
                        Else
                            Text432.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LCOST").Value) And RS4.Fields("LCOST").Value <> 0 Then
                            Text433.Text = Format(RS4.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text433.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("LCDTE").Value) Then
                            Text434.Text = RS4.Fields("LCDTE").Value
                        Else
                            Text434.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PCRY").Value) Then
                            Text435.Text = RS4.Fields("PCRY").Value
                        Else
                            Text435.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PUP").Value) And RS4.Fields("PUP").Value <> 0 Then
                            Text436.Text = Format(RS4.Fields("PUP").Value, "####0.0000")
                        Else
                            Text436.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PUDTE").Value) Then
                            Text437.Text = RS4.Fields("PUDTE").Value
                        Else
                            Text437.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PQRAT").Value) And RS4.Fields("PQRAT").Value <> 0 Then
                            Text438.Text = Format(RS4.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text438.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PFCTY").Value) Then
                            Text439.Text = RS4.Fields("PFCTY").Value
                        Else
                            Text439.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PCOST").Value) And RS4.Fields("PCOST").Value <> 0 Then
                            Text440.Text = Format(RS4.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text440.Text = ""
                        End If
                        If Not IsDBNull(RS4.Fields("PCDTE").Value) Then
                            Text441.Text = RS4.Fields("PCDTE").Value
                        Else
                            Text441.Text = ""
                        End If

                    End If
                Else
                    ' The search found a row, but it could not be found again by ChkNbr, so only
                    ' the country boxes are cleared.
                    For n As Integer = 21 To 41
                        Me.Panel4.Controls.Item("Text4" & n).Text = ""
                    Next
                End If
            Else
                ' CNDO is "N", so nothing was found in RS4 and the country boxes are cleared.
                For n As Integer = 21 To 41
                    Me.Panel4.Controls.Item("Text4" & n).Text = ""
                Next
            End If
        End If

        ' PrcHighLowB runs after both history sections and before MFA is set back and the final
        ' display. It sees the boxes and ExpTableStru exactly as they were filled above.
        PrcHighLowB()

        ' Text18 and Text140 are always blanked before the final step, on every path.
        Text18.Text = ""
        Text140.Text = ""
        ' MFA becomes OMFA, which is the last-price factory code when one was read and ""
        ' otherwise. This undoes any stale MFA left by the not-found paths.
        ExpTableStru.MFA = OMFA
        ' Only HKS with PIQT "QT" can reach WorkSheetItemFind. Every other combination runs the
        ' HKS duplicate check, when it applies, and then ends in PrcHiLowShow.
        If CaseType = "HKS" And ExpTableStru.PIQT = "QT" Then
            If CaseType = "HKS" Then
                ' For a nonblank TxtNbr1, the user is warned when Rs1 already has a row with that
                ' OURNBR, and the warning shows that row's ITMREC. The check is skipped only while
                ' MTIT is "Y", and MTIT is set to "" after each warning.
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(TxtNbr1.Text, SeekEnum.adSeekFirstEQ)
                    If MTIT <> "Y" Then
                        If Not Rs1.EOF Then
                            MsgBox("此公司編號 " + TxtNbr1.Text + " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                            MTIT = ""
                        End If
                    End If
                End If
            End If

            ' Rs9 is searched by NBRFCTY with the untrimmed TxtNbr0. Without a hit, the routine
            ' goes straight to PrcHiLowShow.
            Rs9.Requery()
            Rs9.Index = "NBRFCTY"
            Rs9.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Not Rs9.EOF Then
                ' For Para ODAD or QTAD, WorkSheetItemFind is called with WkTrns "1". Otherwise
                ' the item must exist in Rs1 with ITMREC equal to NowPiRec, and then WkTrns is
                ' "2". Para3 is set to "WK" before either call.
                If Para = "ODAD" Or Para = "QTAD" Then
                    WkTrns = "1"
                    Para3 = "WK"
                    Call WorkSheetItemFind()
                Else
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(NowPiRec, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        WkTrns = "2"
                        Para3 = "WK"
                        Call WorkSheetItemFind()
                    Else
                        ' The item is not in Rs1 under NowPiRec, so the user is told it cannot go
                        ' to the worksheet, and the normal display runs instead.
                        MsgBox("此項不能進工作底搞 !!")
                        Call PrcHiLowShow()
                    End If
                End If
            Else
                Call PrcHiLowShow()
            End If
        Else
            If CaseType = "HKS" Then
                If Trim(TxtNbr1.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(TxtNbr1.Text, SeekEnum.adSeekFirstEQ)
                    If MTIT <> "Y" Then
                        If Not Rs1.EOF Then
                            MsgBox("此公司編號 " + TxtNbr1.Text + " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                            MTIT = ""
                        End If
                    End If
                End If
            End If

            ' Every path that is not HKS with QT ends here, after the optional HKS duplicate
            ' warning.
            Call PrcHiLowShow()
        End If
    End Sub

    ''' <summary>
    ''' Reads the number at the start of a box filled by Format, ignoring any code shown after its
    ''' decimals.
    ''' </summary>
    Private Function BoxNumber(ByVal boxText As String, ByVal decimals As Integer) As Double
        ' Uses the current culture's decimal separator, which is the one Format wrote into the box
        ' under the same culture.
        Dim sep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' An ordinal search for the first separator. In "12.500" followed by letters it finds
        ' position 2.
        Dim pos As Integer = boxText.IndexOf(sep, StringComparison.Ordinal)
        ' With no separator, the whole text is converted. This covers the plain 0 written into a
        ' box for a zero or null value.
        If pos < 0 Then Return CDbl(boxText)
        ' Keeps the integer part, the separator and the requested number of decimals, and drops
        ' everything after them. For "12.500ABC" with 3 decimals, pos is 2, the cut is Min(9, 6) =
        ' 6 characters giving "12.500", and the result is 12.5. Min keeps the cut inside a shorter
        ' text: for "1.5" with 3 decimals, Min(3, 5) = 3.
        Return CDbl(boxText.Substring(0, Math.Min(boxText.Length, pos + sep.Length + decimals)))
    End Function
End Class
