' Looks up an item by the numbers typed into the form and fills the form's item boxes from its
' row. Then, for up to five factory codes stored on that row, it fills a nine-box group per
' factory on Panel4 with details and price figures from a second table. The item table is read
' through RsAuto and factory names come from Rs5. Per-factory price rows come from Rs8, which
' ConnFctyTbl opens and this code closes again whenever the factory code changes from one slot to
' the next. Results are also left in shared variables (CHK, ALLDO, ChkNbr, MNBR, MON, MFA, MfaDlr,
' FADO, RsOp8) for the rest of the class, and reading a found row writes back to the database
' because its null fields are replaced and saved.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets CHK to "OLDITEM" when the item is found and to "NEWITEM" when it is not. The new-item
    ''' path only clears and prefills controls and touches no recordset after the opening searches.
    ''' RsAuto and Rs5 must already be open with the NBR, OURNBR and CODE indexes available, because
    ''' Seek is called on them without any open check.
    ''' </summary>
    Sub PrcHighLowB()
        ' Defaulting TxtNbr1 to TxtNbr0 makes the second search below look for the same number
        ' under a different index when the user left that box empty. For example, TxtNbr0 "A100"
        ' with a blank TxtNbr1 makes both the NBR search and the OURNBR search use "A100".
        If Trim(TxtNbr1.Text) = "" Then TxtNbr1.Text = TxtNbr0.Text
        ' Requery refreshes the recordset from its source so the search sees current data. The
        ' pattern of Requery, set Index, Seek, then test EOF is repeated for every lookup in this
        ' method.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        ' ADO Seek moves to the first row whose index key equals the value, or leaves EOF true
        ' when none matches. Every search here is therefore judged only by EOF.
        RsAuto.Seek(Trim(TxtNbr0.Text))
        If Not RsAuto.EOF Then
            ' ChkNbr always ends up holding the trimmed OURNBR of the matched row, whichever of
            ' the three searches found it.
            ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
            ALLDO = "Y"
        Else
            ' Second attempt: the number in TxtNbr1 is looked up on the OURNBR index, so an item
            ' can be reached through either of its two numbers.
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text))
            If Not RsAuto.EOF Then
                ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                ALLDO = "Y"
            Else
                ' Third attempt searches OURNBR with TxtNbr0, without a Requery first. It only
                ' finds something new when TxtNbr1 held a value different from TxtNbr0; otherwise
                ' it repeats the previous search.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text))
                If Not RsAuto.EOF Then
                    ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                    ' When the match came through TxtNbr0 on the OURNBR index, TxtNbr1 is
                    ' overwritten with that number so the box agrees with the row that was found.
                    TxtNbr1.Text = Trim(TxtNbr0.Text)
                    ALLDO = "Y"
                Else
                    ' Neither number matched, so ChkNbr is cleared and ALLDO "N" sends the method
                    ' into the new-item branch at the end.
                    ChkNbr = ""
                    ALLDO = "N"
                End If
            End If
        End If
        ' The item is sought again on the OURNBR index with ChkNbr, so the cursor lands on one row
        ' no matter which index produced the match. If this second seek finds nothing, no item box
        ' is filled and all factory boxes are cleared.
        If ALLDO = "Y" Then
            CHK = "OLDITEM"
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ChkNbr)
            If Not RsAuto.EOF Then
                ' Every null field of the found row is replaced: adVarWChar columns get an empty
                ' string and any other type gets 0. Later code calls Trim on several of these
                ' fields with no null check of its own, such as the FCTY2 and FCTY1 comparison
                ' after slot 1, so this loop must run before them.
                For CI0 As Integer = 0 To RsAuto.Fields.Count - 1
                    If IsDBNull(RsAuto.Fields.Item(CI0).Value) = True Then
                        If RsAuto.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                            RsAuto.Fields.Item(CI0).Value = ""
                        Else
                            RsAuto.Fields.Item(CI0).Value = 0
                        End If
                        ' Update is called inside the loop, once for each replaced field. A row
                        ' with three null columns is therefore saved three times, and a failed
                        ' save raises out of the method before any box is filled.
                        RsAuto.Update()
                    End If
                Next
                ' Text10 takes the number exactly as typed, while Text11 takes the stored OURNBR.
                ' The two can differ when the item was found through its other number.
                Text10.Text = TxtNbr0.Text
                Text11.Text = RsAuto.Fields("OURNBR").Value
                ' MNBR and MON keep trimmed copies of these two numbers in shared variables. The
                ' new-item branch sets them the same way, so both paths leave them filled.
                MNBR = Trim(Text10.Text)
                MON = Trim(Text11.Text)
                ' Text12 and Text13 come from PIN and FNBR, which are set outside this method, not
                ' from the found row.
                Text12.Text = PIN
                Text13.Text = FNBR
                ' HPLINKADD is copied without Trim, unlike the neighbouring fields, so any leading
                ' or trailing spaces stored with it appear in Text1105.
                If IsDBNull(RsAuto.Fields("HPLINKADD").Value) = True Then
                    Text1105.Text = ""
                Else
                    Text1105.Text = RsAuto.Fields("HPLINKADD").Value
                End If
                If IsDBNull(RsAuto.Fields("BRAND").Value) = False Then
                    Text14.Text = Trim(RsAuto.Fields("BRAND").Value)
                Else
                    Text14.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("MODELA").Value) = False Then
                    Text15.Text = Trim(RsAuto.Fields("MODELA").Value)
                Else
                    Text15.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("MODELB").Value) = False Then
                    Text16.Text = Trim(RsAuto.Fields("MODELB").Value)
                Else
                    Text16.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("YEA").Value) = False Then
                    Text17.Text = Trim(RsAuto.Fields("YEA").Value)
                Else
                    Text17.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("UNIT").Value) = False Then
                    Text19.Text = Trim(RsAuto.Fields("UNIT").Value)
                Else
                    Text19.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("SPMARK").Value) = False Then
                    Text142.Text = Trim(RsAuto.Fields("SPMARK").Value)
                Else
                    Text142.Text = ""
                End If
                ' When CSDO is "Y", the ten description boxes Text120 to Text129 take MDS1 to
                ' MDS10 from shared variables instead of DES1 to DES10 of the row. Otherwise each
                ' DESn field goes trimmed into the box at the same position, and a null gives an
                ' empty box.
                If CSDO = "Y" Then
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
                Else
                    If IsDBNull(RsAuto.Fields("DES1").Value) = False Then
                        Text120.Text = Trim(RsAuto.Fields("DES1").Value)
                    Else
                        Text120.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES2").Value) = False Then
                        Text121.Text = Trim(RsAuto.Fields("DES2").Value)
                    Else
                        Text121.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES3").Value) = False Then
                        Text122.Text = Trim(RsAuto.Fields("DES3").Value)
                    Else
                        Text122.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES4").Value) = False Then
                        Text123.Text = Trim(RsAuto.Fields("DES4").Value)
                    Else
                        Text123.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES5").Value) = False Then
                        Text124.Text = Trim(RsAuto.Fields("DES5").Value)
                    Else
                        Text124.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES6").Value) = False Then
                        Text125.Text = Trim(RsAuto.Fields("DES6").Value)
                    Else
                        Text125.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES7").Value) = False Then
                        Text126.Text = Trim(RsAuto.Fields("DES7").Value)
                    Else
                        Text126.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES8").Value) = False Then
                        Text127.Text = Trim(RsAuto.Fields("DES8").Value)
                    Else
                        Text127.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES9").Value) = False Then
                        Text128.Text = Trim(RsAuto.Fields("DES9").Value)
                    Else
                        Text128.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES10").Value) = False Then
                        Text129.Text = Trim(RsAuto.Fields("DES10").Value)
                    Else
                        Text129.Text = ""
                    End If
                End If
                ' The form caption is set while the factory groups are being filled. It is reset
                ' to an empty string as the method's last step.
                Me.Text = "開啟工廠擋 !!!"

                ' Factory slot 1 of 5. Each slot shows the code and its Rs5 name, finds the item
                ' in the Rs8 table, replaces that row's nulls and fills the price boxes. It then
                ' closes Rs8 when the next slot's code differs. The slots use the box groups
                ' Text442–Text450, Text451–Text459, Text460–Text468, Text469–Text477 and
                ' Text478–Text486, nine boxes each.
                If IsDBNull(RsAuto.Fields("FCTY1").Value) = False And Trim(RsAuto.Fields("FCTY1").Value) <> "" Then
                    ' MFA and MfaDlr are overwritten by every filled slot. After the method they
                    ' hold the code and CSTDLR value of the last non-empty slot, with MfaDlr empty
                    ' if that code was not found in Rs5.
                    MFA = Trim(RsAuto.Fields("FCTY1").Value)
                    Text442.Text = Trim(RsAuto.Fields("FCTY1").Value)
                    ' Rs5 is searched on its CODE index for the factory code. SNME goes into this
                    ' slot's name box, copied without Trim.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(Trim(Text442.Text))
                    If Not Rs5.EOF Then
                        Text443.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else
                        Text443.Text = ""
                        MfaDlr = ""
                    End If
                    ' Slot 1 always calls ConnFctyTbl, while later slots call it only when their
                    ' code differs from the previous slot's. That is the same condition under
                    ' which the previous slot closed Rs8, so consecutive slots with equal codes
                    ' keep sharing one open Rs8.
                    ConnFctyTbl()
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text))
                    ' The Rs8 search tries three keys in order and stops at the first match: NBR
                    ' with TxtNbr0, then OURNBR with TxtNbr1, then FCTYNBR with TxtNbr3. FADO
                    ' records whether any key matched. ChkNbr is reused for the matched row's
                    ' OURNBR, so after the method it may hold a factory-table value rather than
                    ' the item's.
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not Rs8.EOF Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        Else
                            ' The third attempt uses TxtNbr3 against the FCTYNBR index; TxtNbr3 is
                            ' read nowhere else in this method.
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            Else
                                ChkNbr = ""
                                FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        ' As with the item, the factory row is sought again on OURNBR with ChkNbr,
                        ' so the cursor rests on it whichever index matched. If this seek finds
                        ' nothing, the slot gets the same cleared state as a failed search.
                        Rs8.Seek(Trim(ChkNbr))
                        If Not Rs8.EOF Then
                            ' Applies the same null replacement as for the item row, saved into
                            ' the factory table field by field. The HCRY, LCRY and PCRY checks
                            ' below call Trim on these fields directly.
                            For CI0 As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields.Item(CI0).Value) = True Then
                                    If Rs8.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs8.Fields.Item(CI0).Value = ""
                                    Else
                                        Rs8.Fields.Item(CI0).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            ' The third box of the slot shows FCTYNBR, with a bracketed marker
                            ' appended when any of HCRY, LCRY or PCRY is blank. Those three fields
                            ' are the suffixes added to the three price figures below. For
                            ' example, FCTYNBR "F-7" with a blank LCRY shows "F-7" followed by the
                            ' marker; when FCTYNBR is null the box shows only the marker or
                            ' nothing.
                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text444.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text444.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text444.Text = "[未設幣別]"
                                Else
                                    Text444.Text = ""
                                End If
                            End If
                            ' CaseType "HKS" changes what the fourth and fifth boxes show. They
                            ' hold a pack/quantity ratio instead of HIPRC with its HDTE.
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                                    Rs8.Fields("PACK").Value <> 0 And
                                    IsDBNull(Rs8.Fields("QNTY").Value) = False And
                                    Rs8.Fields("QNTY").Value <> 0 Then
                                    ' Example: PACK 12.5 and QNTY 100 give "12.50/100" in the
                                    ' fourth box and " =0.125" in the fifth. Both values must be
                                    ' nonzero before this runs, which also keeps the division from
                                    ' dividing by zero.
                                    Text445.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text446.Text = " =" & Format((Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value), "##0.000")
                                Else
                                    Text445.Text = ""
                                    Text446.Text = ""
                                End If
                            Else
                                ' HIPRC is formatted with three decimals and HCRY appended
                                ' directly, so 3.2 with HCRY "USD" gives "3.200USD". A zero price
                                ' leaves the box empty rather than showing "0.000". The HDTE, LDTE
                                ' and PDTE boxes take the field's default string conversion, with
                                ' no format applied.
                                If IsDBNull(Rs8.Fields("HIPRC").Value) = False And
                                    Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text445.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text445.Text = ""
                                End If
                                If IsDBNull(Rs8.Fields("HDTE").Value) = False Then
                                    Text446.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text446.Text = ""
                                End If
                            End If
                            ' BSTPRC with LCRY, and NOWPRC with PCRY, follow the same rule as
                            ' HIPRC: three decimals plus suffix, and empty when zero. These boxes
                            ' are filled whatever CaseType is.
                            If IsDBNull(Rs8.Fields("BSTPRC").Value) = False And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text447.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text447.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("LDTE").Value) = False Then
                                Text448.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text448.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text449.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text449.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("PDTE").Value) = False Then
                                Text450.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text450.Text = ""
                            End If
                        Else
                            ' The control name is built from the counter, so CI8 from 45 to 50
                            ' clears Text445 to Text450 through Panel4's Controls collection.
                            ' These boxes must be direct children of Panel4, or Item returns
                            ' Nothing and setting Text raises an error. The code and name boxes
                            ' stay filled.
                            For CI8 As Integer = 45 To 50
                                Panel4.Controls.Item("Text4" & CI8).Text = ""
                            Next
                            ' Text444 gets a fixed message in place of FCTYNBR, shown when the
                            ' item has no row in this factory's table.
                            Text444.Text = "工廠檔無此項"
                        End If
                    Else
                        For CI8 As Integer = 45 To 50
                            Panel4.Controls.Item("Text4" & CI8).Text = ""
                        Next
                        Text444.Text = "工廠檔無此項"
                    End If
                    ' Rs8 is closed only when the next slot's code differs, so with equal codes
                    ' the same open table serves the next slot. With GoVer "LOCAL" or "AZURE" only
                    ' the recordset is closed and Conn8 stays open; any other GoVer closes Conn8
                    ' too. RsOp8 "N" records that Rs8 is closed.
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY1").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' A null or empty FCTY1 clears all nine boxes of slot 1, Text442 to Text450,
                    ' and skips every Rs8 step for that slot.
                    For CI8 As Integer = 42 To 50
                        Panel4.Controls.Item("Text4" & CI8).Text = ""
                    Next
                End If

                ' Slot 2 repeats slot 1's steps with FCTY2 and the boxes Text451 to Text459.
                If IsDBNull(RsAuto.Fields("FCTY2").Value) = False And Trim(RsAuto.Fields("FCTY2").Value) <> "" Then
                    MFA = Trim(RsAuto.Fields("FCTY2").Value)
                    Text451.Text = Trim(RsAuto.Fields("FCTY2").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(Trim(Text451.Text))
                    If Not Rs5.EOF Then
                        Text452.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else
                        Text452.Text = ""
                        MfaDlr = ""
                    End If
                    ' Rs8 is reopened only when FCTY2 differs from FCTY1, which is exactly the
                    ' case in which slot 1 closed it.
                    If Trim(RsAuto.Fields("FCTY1").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                        ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text))
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not Rs8.EOF Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            Else
                                ChkNbr = ""
                                FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr))
                        If Not Rs8.EOF Then
                            For CI0 As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields.Item(CI0).Value) = True Then
                                    If Rs8.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs8.Fields.Item(CI0).Value = ""
                                    Else
                                        Rs8.Fields.Item(CI0).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text453.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text453.Text = "[未設幣別]"
                                Else
                                    Text453.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                                    Rs8.Fields("PACK").Value <> 0 And
                                    IsDBNull(Rs8.Fields("QNTY").Value) = False And
                                    Rs8.Fields("QNTY").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text455.Text = " =" & Format((Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value), "##0.000")
                                Else
                                    Text454.Text = ""
                                    Text455.Text = ""
                                End If
                            Else
                                If IsDBNull(Rs8.Fields("HIPRC").Value) = False And
                                    Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text454.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text454.Text = ""
                                End If
                                If IsDBNull(Rs8.Fields("HDTE").Value) = False Then
                                    Text455.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text455.Text = ""
                                End If
                            End If
                            If IsDBNull(Rs8.Fields("BSTPRC").Value) = False And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text456.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("LDTE").Value) = False Then
                                Text457.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text457.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text458.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text458.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("PDTE").Value) = False Then
                                Text459.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text459.Text = ""
                            End If
                        Else
                            For CI8 As Integer = 54 To 59
                                Panel4.Controls.Item("Text4" & CI8).Text = ""
                            Next
                            Text453.Text = "工廠檔無此項"
                        End If
                    Else
                        For CI8 As Integer = 54 To 59
                            Panel4.Controls.Item("Text4" & CI8).Text = ""
                        Next
                        Text453.Text = "工廠檔無此項"
                    End If
                    ' Slot 2 closes Rs8 when FCTY3 differs from FCTY2, the same test slot 3 uses
                    ' to decide whether to reopen it.
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' An empty FCTY2 clears Text451 to Text459, including slot 2's code and name
                    ' boxes.
                    For CI8 As Integer = 51 To 59
                        Panel4.Controls.Item("Text4" & CI8).Text = ""
                    Next
                End If

                ' Slot 3 repeats the steps with FCTY3 and the boxes Text460 to Text468.
                If IsDBNull(RsAuto.Fields("FCTY3").Value) = False And Trim(RsAuto.Fields("FCTY3").Value) <> "" Then
                    MFA = Trim(RsAuto.Fields("FCTY3").Value)
                    Text460.Text = Trim(RsAuto.Fields("FCTY3").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(Trim(Text460.Text))
                    If Not Rs5.EOF Then
                        Text461.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else
                        Text461.Text = ""
                        MfaDlr = ""
                    End If
                    ' Reopens Rs8 only if slot 2 closed it, which happens when FCTY3 differs from
                    ' FCTY2.
                    If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                        ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text))
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not Rs8.EOF Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            Else
                                ChkNbr = ""
                                FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr))
                        If Not Rs8.EOF Then
                            For CI0 As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields.Item(CI0).Value) = True Then
                                    If Rs8.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs8.Fields.Item(CI0).Value = ""
                                    Else
                                        Rs8.Fields.Item(CI0).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text462.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text462.Text = "[未設幣別]"
                                Else
                                    Text462.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                                    Rs8.Fields("PACK").Value <> 0 And
                                    IsDBNull(Rs8.Fields("QNTY").Value) = False And
                                    Rs8.Fields("QNTY").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text464.Text = " =" & Format((Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value), "##0.000")
                                Else
                                    Text463.Text = ""
                                    Text464.Text = ""
                                End If
                            Else
                                If IsDBNull(Rs8.Fields("HIPRC").Value) = False And
                                    Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text463.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text463.Text = ""
                                End If
                                If IsDBNull(Rs8.Fields("HDTE").Value) = False Then
                                    Text464.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text464.Text = ""
                                End If
                            End If
                            If IsDBNull(Rs8.Fields("BSTPRC").Value) = False And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text465.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("LDTE").Value) = False Then
                                Text466.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text466.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text467.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text467.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("PDTE").Value) = False Then
                                Text468.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text468.Text = ""
                            End If
                        Else
                            ' Clears slot 3's price and date boxes, Text463 to Text468, when the
                            ' item is missing from this factory's table.
                            For CI8 As Integer = 63 To 68
                                Panel4.Controls.Item("Text4" & CI8).Text = ""
                            Next
                            Text462.Text = "工廠檔無此項"
                        End If
                    Else
                        For CI8 As Integer = 63 To 68
                            Panel4.Controls.Item("Text4" & CI8).Text = ""
                        Next
                        Text462.Text = "工廠檔無此項"
                    End If
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    For CI8 As Integer = 60 To 68
                        Panel4.Controls.Item("Text4" & CI8).Text = ""
                    Next
                End If

                ' Slot 4 repeats the steps with FCTY4 and the boxes Text469 to Text477.
                If IsDBNull(RsAuto.Fields("FCTY4").Value) = False And Trim(RsAuto.Fields("FCTY4").Value) <> "" Then
                    MFA = Trim(RsAuto.Fields("FCTY4").Value)
                    Text469.Text = Trim(RsAuto.Fields("FCTY4").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(Trim(Text469.Text))
                    If Not Rs5.EOF Then
                        Text470.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else
                        Text470.Text = ""
                        MfaDlr = ""
                    End If
                    If Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                        ' Reopens Rs8 only if slot 3 closed it, which happens when FCTY4 differs
                        ' from FCTY3.
                        ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text))
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not Rs8.EOF Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            Else
                                ChkNbr = ""
                                FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr))
                        If Not Rs8.EOF Then
                            For CI0 As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields.Item(CI0).Value) = True Then
                                    If Rs8.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs8.Fields.Item(CI0).Value = ""
                                    Else
                                        Rs8.Fields.Item(CI0).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next
                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text471.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text471.Text = "[未設幣別]"
                                Else
                                    Text471.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                                    Rs8.Fields("PACK").Value <> 0 And
                                    IsDBNull(Rs8.Fields("QNTY").Value) = False And
                                    Rs8.Fields("QNTY").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text473.Text = " =" & Format((Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value), "##0.000")
                                Else
                                    Text472.Text = ""
                                    Text473.Text = ""
                                End If
                            Else
                                If IsDBNull(Rs8.Fields("HIPRC").Value) = False And
                                    Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text472.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text472.Text = ""
                                End If
                                If IsDBNull(Rs8.Fields("HDTE").Value) = False Then
                                    Text473.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text473.Text = ""
                                End If
                            End If
                            If IsDBNull(Rs8.Fields("BSTPRC").Value) = False And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text474.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("LDTE").Value) = False Then
                                Text475.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text475.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text476.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text476.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("PDTE").Value) = False Then
                                Text477.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text477.Text = ""
                            End If
                        Else
                            For CI8 As Integer = 72 To 77
                                Panel4.Controls.Item("Text4" & CI8).Text = ""
                            Next
                            Text471.Text = "工廠檔無此項"
                        End If
                    Else
                        For CI8 As Integer = 72 To 77
                            Panel4.Controls.Item("Text4" & CI8).Text = ""
                        Next
                        Text471.Text = "工廠檔無此項"
                    End If
                    If Trim(RsAuto.Fields("FCTY5").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    For CI8 As Integer = 69 To 77
                        Panel4.Controls.Item("Text4" & CI8).Text = ""
                    Next
                End If

                ' Slot 5 uses FCTY5 and the boxes Text478 to Text486. As the last slot, it closes
                ' Rs8 according to RsOp8 instead of comparing its code with a following one.
                If IsDBNull(RsAuto.Fields("FCTY5").Value) = False And Trim(RsAuto.Fields("FCTY5").Value) <> "" Then
                    MFA = Trim(RsAuto.Fields("FCTY5").Value)
                    Text478.Text = Trim(RsAuto.Fields("FCTY5").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(Trim(Text478.Text))
                    If Not Rs5.EOF Then
                        Text479.Text = Rs5.Fields("SNME").Value
                        MfaDlr = Rs5.Fields("CSTDLR").Value
                    Else
                        Text479.Text = ""
                        MfaDlr = ""
                    End If

                    ' Reopens Rs8 only if slot 4 closed it, which happens when FCTY5 differs from
                    ' FCTY4.
                    If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY5").Value) Then
                        ConnFctyTbl()
                    End If
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(Trim(TxtNbr0.Text))
                    If Not Rs8.EOF Then
                        ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(TxtNbr1.Text))
                        If Not Rs8.EOF Then
                            ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(Trim(TxtNbr3.Text))
                            If Not Rs8.EOF Then
                                ChkNbr = Trim(Rs8.Fields("OURNBR").Value)
                                FADO = "Y"
                            Else
                                ChkNbr = ""
                                FADO = "N"
                            End If
                        End If
                    End If
                    If FADO = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(Trim(ChkNbr))
                        If Not Rs8.EOF Then
                            For CI0 As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields.Item(CI0).Value) = True Then
                                    If Rs8.Fields.Item(CI0).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs8.Fields.Item(CI0).Value = ""
                                    Else
                                        Rs8.Fields.Item(CI0).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next

                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = Rs8.Fields("FCTYNBR").Value & "[未設幣別]"
                                Else
                                    Text480.Text = Rs8.Fields("FCTYNBR").Value
                                End If
                            Else
                                If Trim(Rs8.Fields("HCRY").Value) = "" Or
                                                Trim(Rs8.Fields("LCRY").Value) = "" Or
                                                Trim(Rs8.Fields("PCRY").Value) = "" Then
                                    Text480.Text = "[未設幣別]"
                                Else
                                    Text480.Text = ""
                                End If
                            End If
                            If CaseType = "HKS" Then
                                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                                    Rs8.Fields("PACK").Value <> 0 And
                                    IsDBNull(Rs8.Fields("QNTY").Value) = False And
                                    Rs8.Fields("QNTY").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                    Text482.Text = " =" & Format((Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value), "##0.000")
                                Else
                                    Text481.Text = ""
                                    Text482.Text = ""
                                End If
                            Else
                                If IsDBNull(Rs8.Fields("HIPRC").Value) = False And
                                    Rs8.Fields("HIPRC").Value <> 0 Then
                                    Text481.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000") & Rs8.Fields("HCRY").Value
                                Else
                                    Text481.Text = ""
                                End If
                                If IsDBNull(Rs8.Fields("HDTE").Value) = False Then
                                    Text482.Text = Rs8.Fields("HDTE").Value
                                Else
                                    Text482.Text = ""
                                End If
                            End If
                            If IsDBNull(Rs8.Fields("BSTPRC").Value) = False And Rs8.Fields("BSTPRC").Value <> 0 Then
                                Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000") & Rs8.Fields("LCRY").Value
                            Else
                                Text483.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("LDTE").Value) = False Then
                                Text484.Text = Rs8.Fields("LDTE").Value
                            Else
                                Text484.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And Rs8.Fields("NOWPRC").Value <> 0 Then
                                Text485.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000") & Rs8.Fields("PCRY").Value
                            Else
                                Text485.Text = ""
                            End If
                            If IsDBNull(Rs8.Fields("PDTE").Value) = False Then
                                Text486.Text = Rs8.Fields("PDTE").Value
                            Else
                                Text486.Text = ""
                            End If
                        Else
                            ' Unlike slots 1 to 4, a miss here clears all nine boxes of the slot,
                            ' including the code and name just shown, and sets no not-found
                            ' message.
                            For CI8 As Integer = 78 To 86
                                Panel4.Controls.Item("Text4" & CI8).Text = ""
                            Next
                        End If
                    Else
                        For CI8 As Integer = 78 To 86
                            Panel4.Controls.Item("Text4" & CI8).Text = ""
                        Next
                    End If
                    ' Closes Rs8 only while RsOp8 marks it open, using the same GoVer rule as the
                    ' other slots, and then sets RsOp8 to "N".
                    If RsOp8 = "Y" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                    End If
                Else
                    ' When FCTY5 is empty, slot 5's boxes are cleared and an Rs8 left open by an
                    ' earlier slot is closed. In this branch Conn8 is closed as well, without
                    ' checking GoVer.
                    For CI8 As Integer = 78 To 86
                        Panel4.Controls.Item("Text4" & CI8).Text = ""
                    Next
                    If RsOp8 = "Y" Then
                        Rs8.Close()
                        Conn8.Close()
                        RsOp8 = "N"
                    End If
                End If
            Else
                ' When the re-seek on ChkNbr finds no item row, every factory box from Text442 to
                ' Text486 is cleared and no item box is filled.
                For CI8 As Integer = 42 To 86
                    Panel4.Controls.Item("Text4" & CI8).Text = ""
                Next
            End If
            ' MAUT "1" blanks all forty-five factory boxes after they were filled. The lookups and
            ' the null replacement in both tables have still taken place, but nothing is shown.
            If MAUT = "1" Then
                For CI8 As Integer = 42 To 86
                    Panel4.Controls.Item("Text4" & CI8).Text = ""
                Next
            End If
        Else
            ' New item: all forty-five factory boxes are cleared and the item boxes are prefilled
            ' from the typed numbers, so the user starts from an empty record.
            CHK = "NEWITEM"
            For CI8 As Integer = 42 To 86
                Panel4.Controls.Item("Text4" & CI8).Text = ""
            Next
            Text10.Text = TxtNbr0.Text
            If Trim(TxtNbr1.Text) = "" Then
                Text11.Text = TxtNbr0.Text
            Else
                Text11.Text = TxtNbr1.Text
            End If
            ' Text12 takes TxtNbr2 when it is filled and falls back to TxtNbr0. On the found path
            ' Text12 comes from PIN instead.
            If Trim(TxtNbr2.Text) = "" Then
                Text12.Text = TxtNbr0.Text
            Else
                Text12.Text = TxtNbr2.Text
            End If
            ' Names are built as "Text1" plus the counter, so 3 to 9 clears Text13 to Text19 and
            ' 20 to 29 clears Text120 to Text129. These must be direct children of the form
            ' itself. Text18 is cleared here although the found path never sets it, and Text110
            ' gets MPFT between the two loops.
            For CI8 As Integer = 3 To 9
                Me.Controls.Item("Text1" & CI8).Text = ""
            Next
            Text110.Text = MPFT
            For CI8 As Integer = 20 To 29
                Me.Controls.Item("Text1" & CI8).Text = ""
            Next
            ' Fills MNBR and MON from the trimmed Text10 and Text11, as the found path does, so
            ' code after this method can read them on either path.
            MNBR = Trim(Text10.Text)
            MON = Trim(Text11.Text)
        End If
        ' Clearing the caption is the last step on both paths, including the new-item path, where
        ' the caption was never changed.
        Me.Text = ""
    End Sub
End Class
